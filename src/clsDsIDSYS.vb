''' <summary>
''' Typed DataSet holding the single table IDSYS, which the clsDbIDSYS GetDataSet* and GetRecord*
''' methods fill by that name.
''' </summary>
Friend Class clsDsIDSYS
    Inherits DataSet

    Private dtIDSYS As clsDbIDSYS.clsDtIDSYS

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "IDSYS"
        Me.dtIDSYS = New clsDbIDSYS.clsDtIDSYS()
        Me.Tables.Add(Me.dtIDSYS)
    End Sub

End Class
