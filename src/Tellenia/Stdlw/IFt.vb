' Declares the simple add and edit targets, subtask handling choices, a numeric value type, label
' auto-size modes, the message box icons, results and button sets, and a service contract for
' talking to a running instance.
Imports System.ComponentModel
Imports System.ServiceModel

Namespace Tellenia.Stdlw
#Region "Ft stuff"

	''' <summary>
	''' Byte-backed with implicit values from 0 in declaration order, so inserting a member shifts
	''' every later value.
	''' </summary>
	Public Enum eSimpleAddEditType As Byte
		Attachment_Email
		Attachment_EmbeddedFile
		Attachment_File
		Attachment_Folder
		Attachment_URL

		Contact
		[Type]
		Context
		Priority
		Status
		Column
	End Enum

	Public Enum RelatedSubtasksActionBehaviourType
		Noop
		''' <summary>
		''' Set RSA to have same RSA as parent
		''' </summary>
		SameAsParent
		''' <summary>
		''' Reparent children to grandparent
		''' </summary>
		Reparent
		''' <summary>
		''' Assign children to closest parent not marked for deletion
		''' </summary>
		ClosestParent
		''' <summary>
		''' Move subtasks to project root level
		''' </summary>
		Flatten
	End Enum

	''' <summary>
	''' The only member, Percent_Done, has the implicit value 0.
	''' </summary>
	Public Enum eNumericValueTypes As Byte
		Percent_Done
	End Enum

#End Region

#Region "ui"

	''' <summary>
	''' Description attributes from System.ComponentModel supply the text designers and property
	''' grids show for the type and its members.
	''' </summary>
	<Description("Controls how is label autosized.")>
	Public Enum BetterLabelAutoSizeDirection
		<Description("Does not wrap text until newline is reached.")>
		[Default] = 0
		<Description("Attempts to optimize width, expands to available vertical space).")>
		Vertical = 1
	End Enum

	Public Enum eMyMsgboxIcons As Byte
		DefaultIcon = 0
		InfoIcon = 1
		QuestionIcon = 2
		ExclamationIcon = 3
		ErrorIcon = 4
		FavoriteIcon = 5
		CheckMarkIcon = 6
		HandShakeIcon = 7
	End Enum

	''' <summary>
	''' Results start at 1, so a zero value names no result; the button-set enum below also starts
	''' at 1.
	''' </summary>
	Public Enum eMyMsgboxResults As Byte
		OK = 1
		Yes = 2
		No = 3
		Cancel = 4
		Retry = 5
	End Enum

	Public Enum eMyMsgboxTypes As Byte
		OK_Only = 1
		OKCancel = 2
		YesNo = 3
		YesNoCancel = 4
		YesNo_and_NoIsDefault = 5
		RetryCancel = 6
		CancelContinue = 7
	End Enum

#End Region

	''' <summary>
	''' ServiceContract marks this as a WCF contract, and each member carrying OperationContract is
	''' exposed as a callable operation; ImportMessages takes file paths and a flag for showing
	''' import UI.
	''' </summary>
	<ServiceContract>
	Public Interface IStdlApi
		<OperationContract>
		Sub Ping()
		<OperationContract>
		Function GetVersion() As String
		<OperationContract>
		Function GetInstanceName() As String
		<OperationContract>
		Function GetStatus() As Boolean
		<OperationContract>
		Function Activate() As Boolean
		<OperationContract>
		Function ImportMessages(files As String(), showImportUi As Boolean) As Boolean
	End Interface
End Namespace
