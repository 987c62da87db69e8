Imports System.Reflection
Imports MillCom.UserManagement

Public Class AppSettingsManagerTests

    <Fact>
    Public Sub Values_survive_a_save_and_a_reload()
        Dim cm As AppSettingsManager = AppSettingsManager.GetManager()
        ' Removes a TestKey left behind by an earlier run before it is added again.
        If cm("TestKey") Then cm.Remove("TestKey")
        cm.AddValue("TestKey", True)
        cm.Save()
        Dim file As String = CStr(GetType(AppSettingsManager).GetField("_file", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(cm))
        ' A second manager on the same file, made through the non-public constructor, so the value
        ' has to come from disk and not from the instance already in memory.
        Dim reloaded As AppSettingsManager = CType(Activator.CreateInstance(GetType(AppSettingsManager), BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, New Object() {file}, Nothing), AppSettingsManager)
        Assert.True(reloaded("TestKey"))
        Assert.True(CBool(reloaded.GetValue("TestKey")))
        cm.Remove("TestKey")
        cm.Save()
    End Sub

End Class
