Module STPModule

    ''' <summary>
    ''' The JobMaker codes of one pay: nomination (NOMA/NOMX), re-nomination (RENA/RENX) and the
    ''' minimum-hours declaration for periods 1 to 8 (MINA/MINX).
    ''' </summary>
    Public Class JobMakerType
        Public NOMA As Boolean
        Public NOMX As Boolean
        Public RENA As Boolean
        Public RENX As Boolean
        Public MINA(8) As Boolean
        Public MINX(8) As Boolean
    End Class

End Module
