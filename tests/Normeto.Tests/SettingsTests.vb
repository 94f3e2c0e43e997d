Imports Normeto

Public Class SettingsTests
	<Fact>
	Public Sub XmlStore_SetFlushReloadDelete()
		Dim sFile As String = New BaseClasses.OptionsBase().AppPath & $"settings-{Guid.NewGuid()}.settings"
		Registry.ConfigFile = sFile
		Assert.True(Registry.SetKey("Name", "Value", "Sub", BaseKeys.System))
		Assert.True(Registry.SetKeyI("Count", 7, "", BaseKeys.Application))
		Registry.Flush()
		Registry.ConfigFile = sFile
		Assert.Equal("Value", Registry.GetKey("Name", "", "Sub", BaseKeys.System))
		Assert.Equal(7, Registry.GetKeyI("Count", 0))
		Registry.DeleteKey("Name", "Sub", BaseKeys.System)
		Assert.Equal("gone", Registry.GetKey("Name", "gone", "Sub", BaseKeys.System))
	End Sub
End Class
