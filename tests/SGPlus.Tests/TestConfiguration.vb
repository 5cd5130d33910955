Imports System.Configuration
Imports System.Reflection

''' <summary>
''' The tests that read the Plus server's setting in this process. They run one at a time, since
''' one of them changes that setting.
''' </summary>
<CollectionDefinition("Plus server setting")>
Public Class PlusServerSettingCollection
	Implements ICollectionFixture(Of TestConfiguration)
End Class

''' <summary>
''' The test run's configuration is a copy of src/Web.config. Under Mono, System.Web's HttpRuntime,
''' which the first web-service client starts, puts ASP.NET's configuration in its place, and
''' outside a host that one holds no appSettings; this puts the test run's own back.
''' </summary>
Public Class TestConfiguration

	Private Shared ReadOnly mobjConfigSystem As FieldInfo = GetType(ConfigurationManager).GetField("configSystem", BindingFlags.NonPublic Or BindingFlags.Static)

	Public Sub New()
		Dim objOwnSystem As Object = mobjConfigSystem.GetValue(Nothing)
		Runtime.CompilerServices.RuntimeHelpers.RunClassConstructor(GetType(Web.HttpRuntime).TypeHandle)
		mobjConfigSystem.SetValue(Nothing, objOwnSystem)
	End Sub

	''' <summary>
	''' Writes the Plus server's setting into the test run's configuration file, and has a new
	''' configuration system of the same kind read it.
	''' </summary>
	Public Shared Sub SetPlusServerUrl(ByVal strUrl As String)
		Dim objMap As New ExeConfigurationFileMap()
		objMap.ExeConfigFilename = AppDomain.CurrentDomain.SetupInformation.ConfigurationFile
		Dim objConfig As Configuration = ConfigurationManager.OpenMappedExeConfiguration(objMap, ConfigurationUserLevel.None)
		objConfig.AppSettings.Settings("SGPlusServer.PlusSubscriptionService").Value = strUrl
		objConfig.Save()
		mobjConfigSystem.SetValue(Nothing, Activator.CreateInstance(mobjConfigSystem.GetValue(Nothing).GetType(), True))
	End Sub

End Class
