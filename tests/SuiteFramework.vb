Imports Xunit.Abstractions
Imports Xunit.Sdk

<Assembly: TestFramework("Suite.Tests.SuiteFramework", "Suite.Tests")>

''' <summary>The tests run with what the programs install at their start (MonoRtf).</summary>
Public Class SuiteFramework
    Inherits XunitTestFramework

    Public Sub New(messageSink As IMessageSink)
        MyBase.New(messageSink)
        MonoRtf.Install()
    End Sub

End Class
