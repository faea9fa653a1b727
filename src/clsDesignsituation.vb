''' <summary>The design situation, shared by every rebar.</summary>
Public Class clsDesignsituation
    ''' <summary>
    ''' Shared, so all instances read and write one value; setting Value through any instance
    ''' changes it for all.
    ''' </summary>
    Private Shared m_Value As enumDesignsituation = enumDesignsituation.Persistanttransientsituations

    Public Property Value As enumDesignsituation
        Get
            Return m_Value
        End Get
        Set(v As enumDesignsituation)
            m_Value = v
        End Set
    End Property
End Class
