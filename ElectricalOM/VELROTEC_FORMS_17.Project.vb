Partial Public Class VELROTEC_FORMS_17

    ''' <summary>
    ''' The project window's active supply and project data, named unqualified by the page filling
    ''' (the other pages read them through new_main).
    ''' </summary>
    Private ReadOnly Property ActiveSupply As ElectricalOMCommon.supply
        Get
            Return new_main.ActiveSupply
        End Get
    End Property

    Private ReadOnly Property ProjectData As ElectricalOMCommon.ProjectData
        Get
            Return new_main.ProjectData
        End Get
    End Property

End Class
