' Stand-in for J2, the maker's WinForms controls and dialogues: plain WinForms controls with the
' members that the plug-in's form sets.
Namespace J2

    Public Class myBaseForm
        Inherits Form

        Public Enum enumFormSecurityLevel
            Free
        End Enum

        Public Property SecurityLevel As enumFormSecurityLevel
        Public Property UserLevel As User.UserLevelFlag
    End Class

    Public Class User
        Public Enum UserLevelFlag
            Administrator
        End Enum
    End Class

    Public Class myCommonButton
        Inherits Button

        Public Enum enumCommonButtons
            OK
            Cancel
        End Enum

        Private _CommonButtonText As enumCommonButtons

        ''' <summary>Gives the button the text of the common button it stands for.</summary>
        Public Property CommonButtonText As enumCommonButtons
            Get
                Return _CommonButtonText
            End Get
            Set(value As enumCommonButtons)
                _CommonButtonText = value
                Text = value.ToString
            End Set
        End Property
    End Class

    Public Class myTextBox
        Inherits TextBox

        Public Class clsTextType
            Public Property Accuracy As Integer
            Public Property RegExOnLine As String
            Public Property Type As String
        End Class

        Public Property Freeze As Boolean
        Public ReadOnly Property TextType As New clsTextType
    End Class

    Public Class myLabel
        Inherits Label
    End Class

    Public Class myComboBox
        Inherits ComboBox
    End Class

    Public Class myProgressBar
        Inherits ProgressBar

        Public Enum enumProgressBarColour
            Yellow
            Green
            Red
        End Enum

        Private _BarColour As enumProgressBarColour

        ''' <summary>Colours the bar.</summary>
        Public Property BarColour As enumProgressBarColour
            Get
                Return _BarColour
            End Get
            Set(value As enumProgressBarColour)
                _BarColour = value
                ForeColor = Color.FromName(value.ToString)
            End Set
        End Property
    End Class

    Public Module modExtensions
        <Runtime.CompilerServices.Extension>
        Public Function IsNullOrEmpty(value As String) As Boolean
            Return String.IsNullOrEmpty(value)
        End Function

        ''' <summary>The message of the exception and of each inner one, with the stack trace when asked.</summary>
        <Runtime.CompilerServices.Extension>
        Public Function GetFullErrorMessage(ex As Exception, bStackTrace As Boolean) As String
            Dim sMessage As String = ex.Message
            If ex.InnerException IsNot Nothing Then sMessage &= vbCrLf & ex.InnerException.GetFullErrorMessage(False)
            If bStackTrace Then sMessage &= vbCrLf & ex.StackTrace
            Return sMessage
        End Function
    End Module

End Namespace

Namespace J2.J2Dialogue
    Public Module modDialogues
        Public Enum DialogueIcon
            [Error] = MessageBoxIcon.Error
        End Enum

        ''' <summary>Shows the message to the user.</summary>
        Public Sub ErrorMsg(sMessage As String, sTitle As String, oOwner As IWin32Window, eIcon As DialogueIcon)
            MessageBox.Show(oOwner, sMessage, sTitle, MessageBoxButtons.OK, CType(eIcon, MessageBoxIcon))
        End Sub
    End Module
End Namespace
