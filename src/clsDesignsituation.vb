''' <summary>
''' The project's design situation. The value is shared, so every rebar sees the same situation.
''' </summary>
Public Class clsDesignsituation
    Private Shared m_Value As enumDesignsituation = enumDesignsituation.Persistanttransientsituations

    Public Property Value As enumDesignsituation
        Get
            Return m_Value
        End Get
        Set(ByVal v As enumDesignsituation)
            m_Value = v
        End Set
    End Property
End Class
