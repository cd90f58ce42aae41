''' <summary>
''' Entries of the phone's address book kept between openings of the phone contacts window.
''' </summary>
Module Cache
    Public HayCacheAgendaMovil As Boolean = False
    Public cacheAgendaMovil As New Microsoft.VisualBasic.Collection
End Module
