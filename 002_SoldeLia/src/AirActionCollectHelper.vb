' Shared entry points that each take a device, the AirModelKey of a UI element and, depending on
' the overload, a string value, a source model, an ActionDataType or an outcome given as a Boolean
' or a FunctionSucceed. The JSON helpers work with JsonObject, JsonArray and AirOperateActionInfo,
' and GetActionCount takes a list of JSON strings. Every member is Shared, so all state lives at
' type level: the public CollectClose switch, one GATracker and a file-existence flag. All three
' are set up once, when the type first initializes.
Imports quameVik
Imports quameVik.Android
Imports quameVik.Core
Imports System.IO
Imports quameVik.CoreFoundation

Public Class AirActionCollectHelper
    ''' <summary>
    ''' Public field shared by the whole process. It starts False, any caller can change it, and no
    ''' lock guards its reads or writes.
    ''' </summary>
    Public Shared CollectClose As Boolean = False
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Runs once, on first use of any Shared member, after the field initializers. If
    ''' Folder.AppFolder or Path.Combine throws here, the runtime raises
    ''' TypeInitializationException, and every later use of the class fails as well. File.Exists
    ''' returns False rather than throwing when a path is missing or unreadable.
    ''' </summary>
    Shared Sub New()
        mFlagFileExists = File.Exists(Path.Combine(Folder.AppFolder, ""))
    End Sub

    Public Shared Sub ClickDeviceHomePageChild(ByVal socket As AirSocket, ByVal device As AirDevice, ByVal model As AirModelKey) 'onclick
    End Sub

    ''' <summary>
    ''' Told apart from the three-argument overload by argument types alone, so a call of (model,
    ''' text) binds here.
    ''' </summary>
    Public Shared Sub ClickDeviceHomePageChild(ByVal model As AirModelKey, ByVal strValue As String) 'onclick
    End Sub

    Public Shared Sub ClickLoginChild(ByVal model As AirModelKey) 'onclick
    End Sub

    Public Shared Sub ClickLoginChild(ByVal model As AirModelKey, ByVal strValue As String) 'onclick
    End Sub

    Public Shared Sub ClickCastPCChild(ByVal model As AirModelKey) 'onclick
    End Sub

    Public Shared Sub ClickCastPCChild(ByVal model As AirModelKey, ByVal strValue As String) 'onclick
    End Sub

    Public Shared Sub ClickPopupChild(ByVal device As AirDevice, ByVal model As AirModelKey) 'onclick
    End Sub

    Public Shared Sub ClickPopupChild(ByVal device As AirDevice, ByVal model As AirModelKey, ByVal strValue As String) 'onclick
    End Sub

    ''' <summary>
    ''' Carries a FunctionSucceed outcome as well as strValue; the two shorter ClickPopupChild forms
    ''' pass no outcome.
    ''' </summary>
    Public Shared Sub ClickPopupChild(ByVal device As AirDevice, ByVal model As AirModelKey, ByVal result As FunctionSucceed, ByVal strValue As String) 'onclick
    End Sub

    Public Shared Sub ShowPopupChild(ByVal device As AirDevice, ByVal model As AirModelKey) 'onfocus
    End Sub

    Public Shared Sub RightMenuClick(ByVal device As AirDevice, ByVal inCount As Integer)
    End Sub

    Public Shared Sub ClickUserCenterChild(ByVal device As AirDevice, ByVal model As AirModelKey) 'onclick
    End Sub

    Public Shared Sub ClickUserCenterChild(ByVal model As AirModelKey, ByVal state As FunctionSucceed) 'onclick
    End Sub

    Public Shared Sub ClickFileTransferChild(ByVal device As AirDevice, ByVal model As AirModelKey) 'onclick
    End Sub

    Public Shared Sub ClickFileTransferChild(ByVal device As AirDevice, ByVal model As AirModelKey, ByVal state As FunctionSucceed) 'onclick
    End Sub

    Public Shared Sub ActionOnFileTransfer(ByVal device As AirDevice, ByVal model As AirModelKey, ByVal sourceModel As AirModelKey, ByVal action As ActionDataType)
    End Sub

    Public Shared Sub ClickSMSChild(ByVal device As AirDevice, ByVal model As AirModelKey) 'onclick
    End Sub

    Public Shared Sub ClickCallHistroryChild(ByVal device As AirDevice, ByVal model As AirModelKey) 'onclick
    End Sub

    Public Shared Sub ClickContactChild(ByVal device As AirDevice, ByVal model As AirModelKey) 'onclick
    End Sub

    Public Shared Sub ClickNotificationChild(ByVal device As AirDevice, ByVal model As AirModelKey) 'onclick
    End Sub

    Public Shared Sub ClickNotificationChild(ByVal device As AirDevice, ByVal model As AirModelKey, ByVal type As ActionDataType)
    End Sub

    Public Shared Sub ClickSystemNotificationChild(ByVal device As AirDevice, ByVal model As AirModelKey, ByVal type As ActionDataType)
    'do nothing.iOS
    End Sub

    Public Shared Sub ClickSystemNotificationChild(ByVal device As AirDevice, ByVal model As AirModelKey) 'onclick
    'do nothing.Android
    End Sub

    Public Shared Sub ClickOpenNotifyGuidance(device As AirDevice, model As AirModelKey, type As ActionDataType)
    End Sub

    Public Shared Sub ClickAirMirrorChild(ByVal model As AirModelKey) 'onclick
    End Sub

    Public Shared Sub ClickAirMirrorChild(ByVal model As AirModelKey, ByVal strValue As String) 'onclick
    End Sub

    ''' <summary>
    ''' Leaving strValue out passes "-1", the same default CreateActionJson uses, so an omitted
    ''' value and an explicit "-1" look identical. AirIMEChild, ClickOther, ClickAirCloudChild and
    ''' ClipBoardChild follow the same convention.
    ''' </summary>
    Public Shared Sub ClickAirMirrorChild(ByVal device As AirDevice, ByVal model As AirModelKey, Optional ByVal strValue As String = "-1") 'onclick
    End Sub

    Public Shared Sub AirIMEChild(ByVal device As AirDevice, ByVal model As AirModelKey, Optional ByVal strValue As String = "-1")
    End Sub

    Public Shared Sub ClickOther(ByVal device As AirDevice, ByVal model As AirModelKey, Optional ByVal strValue As String = "-1") 'onclick
    End Sub

    Public Shared Sub ClickAirCloudChild(ByVal device As AirDevice, ByVal model As AirModelKey, Optional ByVal strValue As String = "-1")
    End Sub

    Public Shared Sub ClipBoardChild(ByVal device As AirDevice, ByVal model As AirModelKey, Optional ByVal strValue As String = "-1")

    End Sub

    Public Shared Sub ClickMenu(ByVal model As AirModelKey) 'onclick
    End Sub

    Public Shared Sub ClickMenu(ByVal model As AirModelKey, ByVal strValue As String) 'onclick
    End Sub

    Public Shared Sub ClickSettingChild(ByVal model As AirModelKey) 'onclick
    End Sub

    Public Shared Sub ClickSettingChild(ByVal model As AirModelKey, ByVal strValue As String) 'onclick
    End Sub

    ''' <summary>
    ''' Takes sourceModel before model, the reverse of the order in ActionOnFileTransfer and
    ''' CreateActionJson. Both are AirModelKey, so swapped arguments compile without any error.
    ''' </summary>
    Public Shared Sub NoActionEvent(ByVal sourceModel As AirModelKey, ByVal model As AirModelKey, ByVal strValue As String)
    End Sub

    Public Shared Sub ClickFeedback(ByVal model As AirModelKey) 'onclick
    End Sub

    Public Shared Sub FeedbackTransferResult(model As AirModelKey) 'onclick
    End Sub

    Public Shared Sub ClickFeedback(ByVal model As AirModelKey, ByVal strValue As String) 'onclick
    End Sub

    Public Shared Sub SendFileInFloatingForm(ByVal device As AirDevice, ByVal model As AirModelKey, ByVal intFileCount As Integer, ByVal intFoderCount As Integer)

    End Sub

    Public Shared Sub ClickFloatingForm(ByVal device As AirDevice, ByVal model As AirModelKey) 'onclick
    End Sub

    Public Shared Sub ClickFloatingForm(ByVal device As AirDevice, ByVal model As AirModelKey, ByVal strValue As String) 'onclick
    End Sub

    Public Shared Sub ClickUSBConnection(ByVal device As UsbDevice, ByVal model As AirModelKey)

    End Sub

    Public Shared Sub SendFileInFileMangement(ByVal device As AirDevice, ByVal model As AirModelKey, ByVal intFileCount As Integer, ByVal intFoderCount As Integer)

    End Sub

    Public Shared Sub ClickFileMangement(ByVal device As AirDevice, ByVal model As AirModelKey) 'onclick
    End Sub

    Public Shared Sub ClickFileMangement(ByVal device As AirDevice, ByVal model As AirModelKey, ByVal strValue As String) 'onclick
    End Sub

    Public Shared Sub ClickTransferList(ByVal device As AirDevice, ByVal model As AirModelKey) 'onclick
    End Sub

    ''' <summary>
    ''' Takes a Boolean outcome, unlike the FunctionSucceed overloads, so this form cannot express
    ''' None.
    ''' </summary>
    Public Shared Sub ClickTransferList(ByVal device As AirDevice, ByVal model As AirModelKey, ByVal blnResult As Boolean) 'onclick
    End Sub

    Public Shared Sub SendFileInPhotoMangement(ByVal device As AirDevice, ByVal model As AirModelKey, ByVal intFileCount As Integer, ByVal intFoderCount As Integer)

    End Sub

    Public Shared Sub ClickPhotoMangement(ByVal device As AirDevice, ByVal model As AirModelKey) 'onclick
    End Sub

    Public Shared Sub ClickPhotoMangement(ByVal device As AirDevice, ByVal model As AirModelKey, ByVal strValue As String) 'onclick
    End Sub

    Private Shared Sub SaveActionArray(arrActions As JsonArray)
    End Sub

    Private Shared Function ToJsonObject(info As AirOperateActionInfo) As JsonObject
        Return Nothing
    End Function

    ''' <summary>
    ''' Defaults: succeed is IsNone, message is empty and strValue is "-1". An event built without a
    ''' result therefore carries None rather than a success or failure.
    ''' </summary>
    Private Shared Function CreateActionJson(socket As AirSocket, device As AirDevice, model As AirModelKey, sourceModel As AirModelKey, action As ActionDataType, Optional succeed As FunctionSucceed = FunctionSucceed.None, Optional message As String = "", Optional strValue As String = "-1") As JsonObject
        Return Nothing
    End Function

    Public Shared Sub ViewOnBuyPremium(ByVal device As AirDevice, ByVal model As AirModelKey)

    End Sub

    Public Shared Sub ViewOnBuyPremium(ByVal device As AirDevice, ByVal model As AirModelKey, ByVal sourceModel As AirModelKey)
    End Sub

    Public Shared Sub ClickonBuyPremium(ByVal device As AirDevice, ByVal model As AirModelKey)

    End Sub

    ''' <summary>
    ''' Like ClickTransferList, the Boolean forms of ClickonBuyPremium have no None outcome. Only
    ''' ActionOnBuyPremium takes a FunctionSucceed, and None is what CreateActionJson assumes when
    ''' no result is given.
    ''' </summary>
    Public Shared Sub ClickonBuyPremium(ByVal device As AirDevice, ByVal model As AirModelKey, ByVal blnIsOK As Boolean)

    End Sub

    Public Shared Sub ClickonBuyPremium(ByVal device As AirDevice, ByVal model As AirModelKey, ByVal sourceModel As AirModelKey, ByVal blnIsOK As Boolean)
    End Sub

    Public Shared Sub ActionOnBuyPremium(ByVal device As AirDevice, ByVal model As AirModelKey, ByVal sourceModel As AirModelKey, ByVal action As ActionDataType, ByVal isSuccess As FunctionSucceed)
    End Sub

    ''' <summary>
    ''' ClickCast, ClickCastAndroidControl, ClickCastIOSControl, ClickCastAirPlay and ClickCastUSB
    ''' each come in the same three forms: two arguments with no outcome, four arguments that add a
    ''' source model and a Boolean, and five arguments that take an ActionDataType and a
    ''' FunctionSucceed instead.
    ''' </summary>
    Public Shared Sub ClickCast(ByVal device As AirDevice, ByVal model As AirModelKey)
    End Sub

    Public Shared Sub ClickCast(ByVal device As AirDevice, ByVal model As AirModelKey, ByVal sourceModel As AirModelKey, ByVal blnIsOK As Boolean)
    End Sub

    Public Shared Sub ClickCast(ByVal device As AirDevice, ByVal model As AirModelKey, ByVal sourceModel As AirModelKey, ByVal action As ActionDataType, ByVal isSuccess As FunctionSucceed)
    End Sub

    Public Shared Sub ClickCastAndroidControl(ByVal device As AirDevice, ByVal model As AirModelKey)
    End Sub

    Public Shared Sub ClickCastAndroidControl(ByVal device As AirDevice, ByVal model As AirModelKey, ByVal sourceModel As AirModelKey, ByVal blnIsOK As Boolean)
    End Sub

    Public Shared Sub ClickCastAndroidControl(ByVal device As AirDevice, ByVal model As AirModelKey, ByVal sourceModel As AirModelKey, ByVal action As ActionDataType, ByVal isSuccess As FunctionSucceed)
    End Sub

    Public Shared Sub ClickCastIOSControl(ByVal device As AirDevice, ByVal model As AirModelKey)
    End Sub

    Public Shared Sub ClickCastIOSControl(ByVal device As AirDevice, ByVal model As AirModelKey, ByVal sourceModel As AirModelKey, ByVal blnIsOK As Boolean)
    End Sub

    Public Shared Sub ClickCastIOSControl(ByVal device As AirDevice, ByVal model As AirModelKey, ByVal sourceModel As AirModelKey, ByVal action As ActionDataType, ByVal isSuccess As FunctionSucceed)
    End Sub

    Public Shared Sub ClickCastAirPlay(ByVal device As AirDevice, ByVal model As AirModelKey)
    End Sub

    Public Shared Sub ClickCastAirPlay(ByVal device As AirDevice, ByVal model As AirModelKey, ByVal sourceModel As AirModelKey, ByVal blnIsOK As Boolean)
    End Sub

    Public Shared Sub ClickCastAirPlay(ByVal device As AirDevice, ByVal model As AirModelKey, ByVal sourceModel As AirModelKey, ByVal action As ActionDataType, ByVal isSuccess As FunctionSucceed)
    End Sub

    Public Shared Sub ClickCastUSB(ByVal device As AirDevice, ByVal model As AirModelKey)
    End Sub

    Public Shared Sub ClickCastUSB(ByVal device As AirDevice, ByVal model As AirModelKey, ByVal sourceModel As AirModelKey, ByVal blnIsOK As Boolean)
    End Sub

    Public Shared Sub ClickCastUSB(ByVal device As AirDevice, ByVal model As AirModelKey, ByVal sourceModel As AirModelKey, ByVal action As ActionDataType, ByVal isSuccess As FunctionSucceed)
    End Sub

    Public Shared Sub SaveActionData(ByVal strData As String)
    End Sub

    Public Shared Function GetActionCount(lstJson As List(Of String)) As Integer
        Return 0
    End Function

    ''' <summary>
    ''' Built by its field initializer when the type initializes, and one tracker then serves every
    ''' caller.
    ''' </summary>
    Private Shared mTracker As GATracker = New GATracker()
    ''' <summary>
    ''' VB runs this False initializer before the Shared Sub New body, so the File.Exists result
    ''' assigned there is the value that remains.
    ''' </summary>
    Private Shared mFlagFileExists As Boolean = False

End Class
