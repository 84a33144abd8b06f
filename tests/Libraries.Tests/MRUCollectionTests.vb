Imports RDPMRU

Public Class MRUCollectionTests

    <Fact>
    Public Sub AddPutsNewestFirstMovesRepeatsAndKeepsTheSizeLimit()
        Dim mru As New MRUCollection(3)
        mru.Add("alpha")
        mru.Add("beta")
        ' Adding "ALPHA" after "alpha" moves it to the front with its new casing and leaves no
        ' duplicate, so repeats are matched ignoring case.
        mru.Add("ALPHA")
        Assert.Equal(New Object() {"ALPHA", "beta"}, mru.MRUList.ToArray())
        mru.Add("gamma")
        mru.Add("delta")
        Assert.Equal(New Object() {"delta", "gamma", "ALPHA"}, mru.MRUList.ToArray())
        mru.ChangeSize(1)
        Assert.Equal(New Object() {"delta"}, mru.MRUList.ToArray())
    End Sub

End Class
