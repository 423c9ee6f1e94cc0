<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class StartTests
    <Fact>
    Public Sub MainFormIsLoginAndItLoads()
        Dim app As New elviTix.My.MyApplication
        Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        ' OnCreateMainForm and MainForm are protected members of the application base class, so
        ' reflection is needed to reach them.
        app.GetType.GetMethod("OnCreateMainForm", flags).Invoke(app, Nothing)
        Dim f As elviTix.Login = Assert.IsType(Of elviTix.Login)(app.GetType.GetProperty("MainForm", flags).GetValue(app))
        f.Show()
        Assert.Equal(0, f.Com_yx.SelectedIndex)
        Assert.True(f.Visible)
        f.Close()
    End Sub

    <Fact>
    Public Sub GetCJ_GivesTheSpringFestivalInsideTheTableOnly()
        Assert.Equal(#2/18/2015#, elviTix.Init.GetCJ(2015))
        ' A year outside the lookup table gives Date.MinValue.
        Assert.Equal(Date.MinValue, elviTix.Init.GetCJ(2009))
    End Sub
End Class
