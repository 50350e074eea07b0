Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports Telerik.WebControls

Namespace AJAXExamplesVBNET.AJAX.Examples.AjaxTimer.TimerWithManager
	Public Class DefaultVB
		Inherits Telerik.QuickStart.XhtmlPage


#Region "Web Form Designer Generated Code"

		'This call is required by the Web Form Designer.
		Private Sub InitializeComponent()

		End Sub
		Protected message As Label
		Protected userName As TextBox
		Protected userNameHolder As TextBox
		Protected userNamePanel As System.Web.UI.WebControls.Panel
		Protected chatBox As System.Web.UI.HtmlControls.HtmlGenericControl
		Protected usersList As ListBox
		Protected chatRoomPanel As System.Web.UI.WebControls.Panel
		Protected messageBox As TextBox
		Protected Label1 As Label
		Protected staticPanel As System.Web.UI.WebControls.Panel
		Protected Image1 As Image
		Protected LoadingPanel1 As AjaxLoadingPanel
		Protected Image2 As Image
		Protected RadAjaxManager1 As RadAjaxManager
		Protected LoadingPanel2 As AjaxLoadingPanel

		Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
			'Put user code to initialize the page here
		End Sub
		Protected WithEvents sendButton As System.Web.UI.WebControls.Button
		Protected WithEvents timer1 As RadAjaxTimer

		Protected Overrides Sub OnInit(ByVal e As EventArgs)
			'
			'CODEGEN: This method call is required by the Web Form Designer
			'Do not modify it using the code editor.
			'
			InitializeComponent()
			MyBase.OnInit(e)
		End Sub
#End Region

		''' <summary>
		''' Every visitor's requests share the user and message lists, so their events run one at a time.
		''' </summary>
		Protected Overrides Sub RaisePostBackEvent(ByVal sourceControl As IPostBackEventHandler, ByVal eventArgument As String)
			SyncLock Application
				MyBase.RaisePostBackEvent(sourceControl, eventArgument)
			End SyncLock
		End Sub

		Protected WithEvents enterButton As System.Web.UI.WebControls.Button

		Private Sub enterButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enterButton.Click
			' A blank name or one already in the shared user list is rejected. The lookup uses the
			' untrimmed text.
			If userName.Text.Trim() = String.Empty Or CheckUserName(userName.Text) Then
				message.Text = "Please, provide another username!<br>"
			Else
				userNamePanel.Style("display") = "none"
				chatRoomPanel.Style("display") = "block"
				Dim users As ArrayList = GetUserList()
				' A new GUID keys this visitor's name in Session. The key sits in a text box so it
				' comes back on every postback, and each entry into the room gets its own key.
				Me.userNameHolder.Text = Guid.NewGuid().ToString()
				Me.Session.Add(Me.userNameHolder.Text, userName.Text)
				users.Add(New ChatUser(userName.Text))

				' The timer starts only after a name is accepted, so nobody is polled before
				' joining.
				timer1.Start()
				PopulateUsers(users)

				' you should make the time visible at this point
				' because otherwise you will see empty chat text box
				' and empty users box
				For Each ctrl As Control In staticPanel.Controls
					If TypeOf ctrl Is WebControl Then
						CType(ctrl, WebControl).Visible = True
					End If
				Next
			End If
		End Sub


		''' <summary>
		''' One list shared by every visitor through Application state, created on first use; callers
		''' hold the lock that RaisePostBackEvent takes.
		''' </summary>
		Private Function GetUserList() As ArrayList
			Dim users As ArrayList = Nothing
			If Me.Application("UsersListVB") Is Nothing Then
				users = New ArrayList()
				Me.Application.Add("UsersListVB", users)
			Else
				users = CType(Me.Application("UsersListVB"), ArrayList)
			End If
			Return users
		End Function

		Private Sub sendButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sendButton.Click
			' The author's own message is written here. The ChatMessage constructor marks the
			' author as a reader, so the tick does not show it again.
			chatBox.InnerHtml &= String.Format("<span style=""color:blue""><b>{0}:</b> {1}</span><br>", Server.HtmlEncode(CStr(Me.Session(Me.userNameHolder.Text))), Server.HtmlEncode(messageBox.Text))
			Dim messageList As ArrayList = GetMessageList()
			messageList.Add(New ChatMessage(messageBox.Text, CStr(Me.Session(Me.userNameHolder.Text))))
			messageBox.Text = String.Empty

			' A large scrollTop scrolls the chat box to its bottom after the partial update.
			RadAjaxManager1.ResponseScripts.Add("document.getElementById('chatBox').scrollTop = 100000;")
		End Sub

		Private Function GetMessageList() As ArrayList
			Dim messageList As ArrayList = Nothing
			If Me.Application("MessagesVB") Is Nothing Then
				messageList = New ArrayList()
				Me.Application.Add("MessagesVB", messageList)
			Else
				messageList = CType(Me.Application("MessagesVB"), ArrayList)
			End If
			Return messageList
		End Function

		Private Function CheckUserName(ByVal userNameString As String) As Boolean
			Dim users As ArrayList = GetUserList()

			If ChatUser.GetByUserName(users, userNameString) Is Nothing Then
				Return False
			Else
				Return True
			End If
		End Function

		Private Sub UpdateCurrentUser(ByVal users As ArrayList)
			Dim user As ChatUser = ChatUser.GetByUserName(users, CStr(Me.Session(Me.userNameHolder.Text)))
			If user IsNot Nothing Then
				user.LastAction = DateTime.Now
			End If
		End Sub

		Private Sub PopulateUsers(ByVal users As ArrayList)
			For i As Integer = 0 To users.Count - 1
				Dim user As ChatUser = CType(users(i), ChatUser)
				usersList.Items.Add(New ListItem(user.UserName, user.UserName))
			Next
		End Sub

		Private Sub RemoveUser(ByVal users As ArrayList, ByVal user As ChatUser)
			chatBox.InnerHtml &= String.Format("<span style=""color:red"">User ""{0}"" left the room.</span><br>", Server.HtmlEncode(user.UserName))
			usersList.Items.Remove(usersList.Items.FindByValue(user.UserName))
			users.Remove(user)
		End Sub

		Private Sub CheckUsers(ByVal users As ArrayList)
			For i As Integer = 0 To users.Count - 1
				Dim user As ChatUser = CType(users(i), ChatUser)
				Dim item As ListItem = usersList.Items.FindByValue(user.UserName)
				If item Is Nothing Then
					usersList.Items.Add(New ListItem(user.UserName, user.UserName))
					chatBox.InnerHtml &= String.Format("<span style=""color:red"">User ""{0}"" joined the room.</span><br>", Server.HtmlEncode(user.UserName))
				End If
			Next

			' Walks backwards because items are removed inside the loop.
			For i As Integer = usersList.Items.Count - 1 To 0 Step -1
				Dim item As ListItem = usersList.Items(i)
				Dim user As ChatUser = ChatUser.GetByUserName(users, item.Value)
				If user Is Nothing Then
					chatBox.InnerHtml &= String.Format("<span style=""color:red"">User ""{0}"" left the room.</span><br>", Server.HtmlEncode(item.Value))
					usersList.Items.Remove(item)
				End If
			Next
		End Sub

		Private Sub CheckIdleUsers(ByVal users As ArrayList)
			' Walks backwards because RemoveUser can take the current user out of the list.
			For i As Integer = users.Count - 1 To 0 Step -1
				Dim user As ChatUser = CType(users(i), ChatUser)

				Dim span As TimeSpan = DateTime.Now.Subtract(user.LastAction)
				Dim item As ListItem
				' if user is idle for more than 5 minutes mark him as idle (yellow)
				If span.TotalSeconds > 5 * 60 Then
					If span.TotalSeconds > 10 * 60 Then
						' if user is idle for too long kick him out
						RemoveUser(users, user)
					Else
						item = usersList.Items.FindByValue(user.UserName)
						If (item IsNot Nothing) Then
							' Only Text gets the suffix. Value stays the bare name, so FindByValue
							' keeps matching.
							item.Text = user.UserName + " (idle)"
						End If
					End If
				Else
					item = usersList.Items.FindByValue(user.UserName)
					If (item IsNot Nothing) Then
						If item.Text.EndsWith(" (idle)") Then
							' Strips the seven-character " (idle)" suffix.
							item.Text = item.Text.Substring(0, item.Text.Length - " (idle)".Length)
						End If
					End If
				End If
			Next
		End Sub

		Private Sub timer1_Tick(ByVal sender As Object, ByVal e As TickEventArgs) Handles timer1.Tick
			' update state of the current member (last activity time)
			Dim users As ArrayList = GetUserList()
			' Every tick refreshes this visitor's LastAction, so idle time counts from the last
			' tick, not the last post.
			UpdateCurrentUser(users)

			' check if all messages are read and delete them
			Dim forRemove As New ArrayList()
			Dim messages As ArrayList = GetMessageList()
			For Each message As ChatMessage In messages
				If Not message.IsReadByUser(CStr(Me.Session(Me.userNameHolder.Text))) Then
					' this rquest is not from the author of the message so it means that it was not read
					' show the new message in the chat box
					chatBox.InnerHtml &= String.Format("<span style=""color:blue""><b>{0}:</b> {1}</span><br>", Server.HtmlEncode(message.Author), Server.HtmlEncode(message.MessageText))
					' Records this visitor as a reader so the message is shown to them only once.
					message.ReadByUsers.Add(Me.Session(Me.userNameHolder.Text))
				End If

				' The message is dropped once every user still present has read it.
				Dim readByAll As Boolean = True
				For Each user As ChatUser In users
					readByAll = readByAll AndAlso message.IsReadByUser(user.UserName)
				Next
				If readByAll Then
					' add the message to the list for deleting
					forRemove.Add(message)
				End If
			Next
			' remove messages that have been read by all users
			For Each mes As ChatMessage In forRemove
				' Removal happens after the loop because changing an ArrayList inside For Each
				' over it throws.
				messages.Remove(mes)
			Next


			' check for kicked and idle users
			CheckIdleUsers(users)
			' Runs after CheckIdleUsers, so users removed there are not added back and then
			' reported again.
			CheckUsers(users)

			RadAjaxManager1.ResponseScripts.Add("document.getElementById('chatBox').scrollTop = 100000;")
		End Sub
	End Class
	''' <summary>
	''' One chat member, matched by exact UserName, with the time of their last tick.
	''' </summary>
	Public Class ChatUser
		Public UserName As String = String.Empty
		Public LastAction As DateTime = DateTime.Now
		Public Sub New(ByVal userName As String)
			Me.UserName = userName
			Me.LastAction = DateTime.Now
		End Sub
		''' <summary>
		''' Returns the first exact match, or Nothing when no name matches.
		''' </summary>
		Public Shared Function GetByUserName(ByVal users As ArrayList, ByVal userName As String) As ChatUser
			For i As Integer = 0 To users.Count - 1
				Dim user As ChatUser = CType(users(i), ChatUser)
				If user.UserName = userName Then
					Return user
				End If
			Next
			Return Nothing
		End Function
	End Class
	''' <summary>
	''' A posted message. ReadByUsers holds the names of visitors who have already been shown it.
	''' </summary>
	Public Class ChatMessage
		Public MessageText As String = String.Empty
		Public Author As String = String.Empty
		Public ReadByUsers As ArrayList = Nothing
		Public Sub New(ByVal messageText As String, ByVal userName As String)
			Me.MessageText = messageText
			Me.Author = userName
			Me.ReadByUsers = New ArrayList()
			Me.ReadByUsers.Add(userName)
		End Sub
		Public Function IsReadByUser(ByVal userName As String) As Boolean
			For i As Integer = 0 To Me.ReadByUsers.Count - 1
				Dim str As String = CStr(Me.ReadByUsers(i))
				If str = userName Then
					Return True
				End If
			Next
			Return False
		End Function
	End Class
End Namespace
