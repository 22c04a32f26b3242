' Declares part of a Krypton-styled form class. It holds the designer-created controls, typed from
' the Krypton toolkit and navigator, along with private fields for game and book data, provider
' details, edit mode, the detailed page and lock state. The controls are WithEvents fields, so
' handlers in the class can attach to them through Handles clauses.
Imports CollectionXT.Data
Imports ComponentFactory.Krypton.Toolkit
Imports ContentAlignment = System.Drawing.ContentAlignment

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class GameEditorForm
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control field is WithEvents, so assigning a new object to it moves every Handles-bound
    ''' handler to that new object and detaches it from the old one.
    ''' </summary>
    Friend WithEvents KLblStartPlay As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KPageBook As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KTextBoxName As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents BtnSpecUpdate As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents KryptonLabel6 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel5 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel4 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonTextBox1 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents ButtonSpecAny2 As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
    Friend WithEvents KryptonTextBox2 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonDateTimePicker1 As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker

    Private Const MAINCOVER As String = "MainCover"
    Private Const PLATFORMDEPENDANTCOVER As String = "PlatformDependantCover"
    Private Const BACKDROP As String = "Backdrop"
    ''' <summary>
    ''' Game and book data are each kept in two fields of the same type, a local one and a real one,
    ''' as class-wide state.
    ''' </summary>
    Private localGame As Game
    Private realGame As Game
    Private localBook As Data.Book
    Private realBook As Data.Book
    Private chosenProvider As Integer
    Private readableProvider As String
    Private mTypeBehaviour As EditAddType
    Private mMode As GameEditorMode
    Private mDetailedPage As GameEditorDetailedPage
    Private allLock As LockState
    Private _widthLeftRight As Integer
    Private _providerGameDetailsURL As String
    Private _providerUniqueId As String
    Private mLocalProvider As Integer

    ''' To determine in which way we treat this form
    Private CollectionType As EnumCollectionType
End Class
