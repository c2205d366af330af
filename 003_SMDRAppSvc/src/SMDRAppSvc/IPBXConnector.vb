' Declares what a connector class must implement: a parameterless dataReady event, setup from a
' DataSet, and control and status methods.
Namespace SMDRAppSvc
Public Interface IPBXConnector

    Event dataReady()

    Sub init(dsconfig As DataSet)

    Sub start()

    Function getStatus() As String

    Sub kill()

    Function sendHB() As Boolean

    Function isWorking() As Boolean

End Interface
End Namespace
