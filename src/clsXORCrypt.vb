Option Strict Off
Option Explicit On
''' <summary>
''' Obscures text by XOR-ing each UTF-16 code unit with the matching character of the repeated key;
''' calling Crypt again with the same key restores the original.
''' </summary>
Public Class clsXORCrypt
  Private mKey As String = ""

  '***** Public Property Key ******************
  Public WriteOnly Property Key() As String
    Set(ByVal Value As String)
      mKey = Value
    End Set
  End Property

  '***** PUBLIC Crypt *************************
  Public Function Crypt(ByVal Text As String) As String

    Dim K() As Char
    Dim T() As Char
    Dim NewKey As String
    Dim TmpString As String

    Dim LText As Integer, LKey As Integer, I As Integer

    NewKey = ""
    TmpString = ""

    LText = Len(Text)
    ' An empty text or key makes Crypt return the input unchanged; with an empty key the
    ' key-extending loop would otherwise never end.
    LKey = Len(mKey)

    'shortcircuit these fellows
    If LText = 0 Or LKey = 0 Then
      Crypt = Text
      Exit Function
    End If

    'make key as long as Text
    Do Until Len(NewKey) >= LText
      ' For key "abc" and a 5-character text, NewKey grows to "abcabc"; the extra character is not
      ' used.
      NewKey = NewKey & mKey
    Loop

    'xor 'em
    T = Text.ToCharArray()
    K = NewKey.ToCharArray()

    For I = 0 To T.GetUpperBound(0)
      TmpString = TmpString & ChrW(AscW(T(I)) Xor AscW(K(I)))
    Next

    Crypt = TmpString

  End Function

End Class
