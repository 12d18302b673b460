''' <summary>
''' Tree node that stores a DataRow and two integers passed in by the caller, exposing them
''' read-only as ID, PID and Row. Construction takes the display label from the row's Name column
''' and an icon key from its ClassId column, matching EbbNode case for case.
''' </summary>
Public Class EbbTypNode
    Inherits TreeNode

    Private m_ID As Integer
    Private m_PID As Integer
    Private m_row As DataRow

    Public Sub New(ByVal Id As Integer, ByVal PId As Integer, ByVal Row As DataRow)
        m_ID = Id
        m_PID = PId
        m_row = Row
        Me.Name = Row.Item("Name")
        Me.Text = Row.Item("Name")

        ' ClassId is converted to Integer implicitly, so a null or non-numeric value throws before
        ' any icon is set.
        SetNodeIcon(Row.Item("ClassId"))
    End Sub

    Public ReadOnly Property ID() As Integer
        Get
            Return m_ID
        End Get
    End Property

    Public ReadOnly Property PID() As Integer
        Get
            Return m_PID
        End Get
    End Property

    Public ReadOnly Property Row() As DataRow
        Get
            Return m_row
        End Get
    End Property

    Private Sub SetNodeIcon(ByVal IconId As Integer)
        Dim strPic As String
        Select Case IconId
            Case 2
                strPic = "lieg"
            Case 3
                strPic = "objekt"
            Case 30
                strPic = "lieg_ix"
            Case 31
                strPic = "land"
            Case 4
                strPic = "gesch"
            Case 10
                strPic = "aussenpl"
            Case 11
                strPic = "schnitt"
            Case 12
                strPic = "ansicht"
            Case 26
                strPic = "16_1.gif"
            Case 27
                strPic = "16_2.gif"
            Case 28
                strPic = "16_3.gif"
            Case 29
                strPic = "16_10.gif"
            Case 32
                strPic = "16_20.gif"
            Case 33
                ' ClassId 33 yields "16_30.gif"; some keys carry a file extension and others do
                ' not, so the tree's image list must use these exact strings.
                strPic = "16_30.gif"
            Case Else
                strPic = "objekt"
        End Select
        Me.ImageKey = strPic
        Me.SelectedImageKey = strPic
    End Sub
End Class
