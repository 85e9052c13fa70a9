' Stand-in for the Krypton Toolkit (ComponentFactory.Krypton.Toolkit), which no package registry here serves.
' It holds only the members that Form1.Designer.vb uses, built on plain Windows Forms controls:
' the Office2010Black global palette paints the Krypton panel and buttons dark.
Namespace Global.ComponentFactory.Krypton.Toolkit

    Public Enum PaletteModeManager
        Office2010Black
    End Enum

    Public Class KryptonForm
        Inherits Form
    End Class

    Public Class KryptonManager
        Inherits System.ComponentModel.Component

        'Палитра, заданная последним менеджером (Nothing - системные цвета)
        Friend Shared Mode As PaletteModeManager?
        Friend Shared ReadOnly DarkBack As Color = Color.FromArgb(47, 47, 47)
        Friend Shared ReadOnly DarkButton As Color = Color.FromArgb(88, 88, 88)

        Public Sub New(container As System.ComponentModel.IContainer)
            container.Add(Me)
        End Sub

        Public Property GlobalPaletteMode As PaletteModeManager
            Get
                Return Mode.GetValueOrDefault()
            End Get
            Set(value As PaletteModeManager)
                ' Setting the mode only records it, and panels and buttons here read it once in
                ' OnCreateControl, so controls that already exist keep their colors. In Krypton, a
                ' change of the global palette repaints existing controls.
                Mode = value
            End Set
        End Property

        Friend Shared ReadOnly Property IsDark As Boolean
            Get
                Return Mode = PaletteModeManager.Office2010Black
            End Get
        End Property
    End Class

    Public Class KryptonPanel
        Inherits Panel
        Implements System.ComponentModel.ISupportInitialize

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub OnCreateControl()
            If KryptonManager.IsDark Then BackColor = KryptonManager.DarkBack
            MyBase.OnCreateControl()
        End Sub
    End Class

    Public Class KryptonButton
        Inherits Button

        Public ReadOnly Property Values As ButtonValues

        Public Sub New()
            Values = New ButtonValues(Me)
            TextImageRelation = TextImageRelation.ImageBeforeText
        End Sub

        Protected Overrides Sub OnCreateControl()
            If KryptonManager.IsDark Then
                FlatStyle = FlatStyle.Flat
                BackColor = KryptonManager.DarkButton
                ForeColor = Color.WhiteSmoke
            End If
            MyBase.OnCreateControl()
        End Sub
    End Class

    'Содержимое кнопки: картинка и текст показываются на самой кнопке
    Public Class ButtonValues
        Private ReadOnly owner As KryptonButton

        Friend Sub New(owner As KryptonButton)
            Me.owner = owner
        End Sub

        Public Property Image As Image
            Get
                Return owner.Image
            End Get
            Set(value As Image)
                owner.Image = value
            End Set
        End Property

        Public Property Text As String
            Get
                Return owner.Text
            End Get
            Set(value As String)
                owner.Text = value
            End Set
        End Property
    End Class

End Namespace
