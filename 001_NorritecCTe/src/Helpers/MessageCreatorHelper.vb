Imports SAPbobsCOM
Imports B1.Forms.Adapters
Imports Norritec.CTe.Controllers

Namespace Helpers
	''' <summary>
	''' Builds one internal message through the company's MessagesService. Construct it with a
	''' subject and text, add recipients and object links in any order, then call SendMessage.
	''' </summary>
	Public Class MessageCreatorHelper
		Private _MessageService As MessagesService
		Private _Message As SAPbobsCOM.Message
		Private _RecipientCollection As SAPbobsCOM.RecipientCollection
		Private _MessageDataColumns As SAPbobsCOM.MessageDataColumns
		Private _MessageDataColumn As SAPbobsCOM.MessageDataColumn
		Private _Lines As SAPbobsCOM.MessageDataLines
		Private _Line As SAPbobsCOM.MessageDataLine

		Public Sub New(Subject As String, Text As String)
			Dim oCompany As SAPbobsCOM.Company = ApplicationAdapter.GetCompany
			_MessageService = DirectCast(oCompany.GetCompanyService().GetBusinessService(ServiceTypes.MessagesService), MessagesService)
			_Message = DirectCast(_MessageService.GetDataInterface(MessagesServiceDataInterfaces.msdiMessage), SAPbobsCOM.Message)

			_Message.Subject = Subject
			_Message.Text = Text

			_RecipientCollection = _Message.RecipientCollection
			_MessageDataColumns = _Message.MessageDataColumns

			' A single data column holds all object links, and its header is the first 30
			' characters of the subject.
			_MessageDataColumn = _MessageDataColumns.Add()

			_MessageDataColumn.ColumnName = Mid(Subject, 1, 30)
			_Lines = _MessageDataColumn.MessageDataLines
		End Sub
		''' <summary>
		''' Appends a recipient, then fills the last item, which is the one just added, as an
		''' internal user who receives the message inside the application.
		''' </summary>
		Public Sub AddRecipient(ReceiverUserCode As String)
			_RecipientCollection.Add()
			Dim Line As Integer = _RecipientCollection.Count - 1

			_RecipientCollection.Item(Line).UserCode = ReceiverUserCode
			_RecipientCollection.Item(Line).SendInternal = BoYesNoEnum.tYES
			_RecipientCollection.Item(Line).UserType = BoMsgRcpTypes.rt_InternalUser
		End Sub
		''' <summary>
		''' Each call adds one linked line. The description is cut to 254 characters, and Key
		''' identifies the record of the given object type.
		''' </summary>
		Public Sub AddObjectLink(DescriptionObject As String, ObjectType As String, Key As String)
			_MessageDataColumn.Link = BoYesNoEnum.tYES
			_Line = _Lines.Add()
			_Line.Object = ObjectType
			_Line.Value = Mid(DescriptionObject, 1, 254)
			_Line.ObjectKey = Key
		End Sub
		''' <summary>
		''' Runs a stored query filled with the current user's signature and the text, with single
		''' quotes doubled so the text stays a literal. It returns True when the query returns any
		''' row. The recordset is released even if the query throws.
		''' </summary>
		Public Function MessageSent(Message As String) As Boolean
			Dim oCompany As SAPbobsCOM.Company = ApplicationAdapter.GetCompany
			Dim rs As SAPbobsCOM.Recordset
			Dim SQL As String

			rs = oCompany.GetBusinessObject(BoObjectTypes.BoRecordset)

			SQL = String.Format(QueryController.GetQuery("MessageCreatorHelper.MessageSent.R"), oCompany.UserSignature, Message.Replace("'", "''"))

			Try
				rs.DoQuery(SQL)

				If rs.EoF Then
					Return False
				Else
					Return True
				End If
			Finally
				Helpers.ComObjectHelper.Release(rs)
			End Try
		End Function
		Public Sub SendMessage()
			_MessageService.SendMessage(_Message)
		End Sub
	End Class
End Namespace
