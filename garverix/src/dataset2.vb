''' <summary>
''' Carries the instance and adapter that filled it, so Actualizar can save changes.
''' </summary>
Public Class dataset2
    Inherits System.Data.DataSet
    Public DB As clsBBDD
    Public DA As Jet.OleDb.OleDbDataAdapter
End Class
