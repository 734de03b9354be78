''' <summary>
''' Builds receipt text in a StringBuilder, separating lines with Chr(27) instead of a newline, and
''' returns it through the Receipt property. Both constructors, and Clear by default, first write a
''' store header from the Shared Options business and address fields, so those should be set before
''' a Receipt is created. AppendLine does all the layout: it splits multi-line input, cuts text
''' longer than CharacterWidth into chunks and aligns shorter text, and every other Append method
''' goes through it.
''' </summary>
Public Class Receipt
  Private _receipt As New System.Text.StringBuilder
  Private _characterWidth As Integer = 40
  Public Property CharacterWidth() As Integer
    Get
      Return _characterWidth
    End Get
    Set(ByVal value As Integer)
      _characterWidth = value
    End Set
  End Property
  Private _padCharacter As String = " "
  Public Property PadCharacter() As String
    Get
      Return _padCharacter
    End Get
    Set(ByVal value As String)
      _padCharacter = value
    End Set
  End Property
  Private _separatorCharachter As String = "-"
  Public Property SeparatorCharachter() As String
    Get
      Return _separatorCharachter
    End Get
    Set(ByVal value As String)
      _separatorCharachter = value
    End Set
  End Property

  Public ReadOnly Property Receipt() As String
    Get
      Return _receipt.ToString
    End Get
  End Property

  Public Sub New()
    AppendHeader()
  End Sub
  ''' <summary>
  ''' The fields are set before AppendHeader so that the header uses the given width and pad
  ''' character.
  ''' </summary>
  Public Sub New(ByVal characterWidth As Integer, ByVal padCharacter As String, ByVal separatorCharachter As String)
    _characterWidth = characterWidth
    _padCharacter = padCharacter
    _separatorCharachter = separatorCharachter
    AppendHeader()
  End Sub

  Public Sub Clear(Optional ByVal AddHeader As Boolean = True)
    _receipt = New System.Text.StringBuilder
    If AddHeader Then
      AppendHeader()
    End If

  End Sub

  Public Enum HAlignEnum
    Left
    Center
    Right
  End Enum

  ''' <summary>
  ''' A trailing HAlignEnum argument is removed from args and used as the alignment, e.g.
  ''' AppendFormat("{0} {1}", 2, "Tea", HAlignEnum.Right). This overload passes NoLineFeed True, so
  ''' short text continues the current line; AppendLineFormat passes False and starts a new one.
  ''' </summary>
  Public Overloads Sub AppendFormat(ByVal Format As String, ByVal ParamArray args() As Object)
    If args.Length > 0 AndAlso TypeOf (args.Last) Is HAlignEnum Then
      Dim TextAlignment As HAlignEnum = CType(args.Last, HAlignEnum)
      ReDim Preserve args(args.Length - 2)
      AppendLine(String.Format(Format, args), TextAlignment, True)
    Else
      AppendLine(String.Format(Format, args), HAlignEnum.Left, True)
    End If
  End Sub
  Public Overloads Sub AppendLineFormat(ByVal Format As String, ByVal ParamArray args() As Object)
    If args.Length > 0 AndAlso TypeOf (args.Last) Is HAlignEnum Then
      Dim TextAlignment As HAlignEnum = CType(args.Last, HAlignEnum)
      ReDim Preserve args(args.Length - 2)
      AppendLine(String.Format(Format, args), TextAlignment, False)
    Else
      AppendLine(String.Format(Format, args), HAlignEnum.Left, False)
    End If
  End Sub
  ''' <summary>
  ''' Chr(27) is written before a line only when the builder is already non-empty, so the text never
  ''' starts with a separator.
  ''' </summary>
  Public Sub AppendLine(ByVal Text As String, Optional ByVal TextAlignment As HAlignEnum = HAlignEnum.Left, Optional ByVal NoLineFeed As Boolean = False)
    'First eliminate embeded carriage returns
    If Text Is Nothing Then Exit Sub
    ' Splits on vbCr and trims each piece to drop the leftover vbLf; every piece goes on a new
    ' left-aligned line, ignoring TextAlignment and NoLineFeed.
    If Text.Contains(vbNewLine) Then
      Dim textArray() As String = Text.Split(vbCr)
      For Each line As String In textArray
        AppendLine(line.ToString.Trim, HAlignEnum.Left, False)
      Next
      Exit Sub
    End If
    ' Long text is cut without alignment, each chunk on its own line: 95 characters at width 40
    ' give Ceiling(2.375) = 3 chunks of 40, 40 and 15.
    If Text.Length > _characterWidth Then
      For i As Integer = 0 To CInt(Math.Ceiling(Text.Length / _characterWidth)) - 1
        If _receipt.Length > 0 Then
          _receipt.Append(Chr(27))
        End If
        If i * _characterWidth + _characterWidth <= Text.Length Then
          _receipt.Append(Text.Substring(i * _characterWidth, _characterWidth))

        Else
          _receipt.Append(Text.Substring(i * _characterWidth))
        End If
      Next
    Else
      If Not NoLineFeed AndAlso _receipt.Length > 0 Then
        _receipt.Append(Chr(27))
      End If
      Select Case TextAlignment
        Case HAlignEnum.Left
          _receipt.Append(Text)
        Case HAlignEnum.Center
          ' Pads on the left only, to Floor((width + length) / 2); "ABC" at width 40 pads to 21,
          ' meaning 18 pad characters then ABC.
          _receipt.Append(Text.PadLeft(CInt(Math.Floor((_characterWidth + Text.Length) / 2)), CChar(_padCharacter)))
        Case HAlignEnum.Right
          _receipt.Append(Text.PadLeft(_characterWidth, CChar(_padCharacter)))
      End Select

    End If
  End Sub
  ''' <summary>
  ''' Both helpers pad with spaces regardless of PadCharacter.
  ''' </summary>
  Public Function PadRight(ByVal Text As String, ByVal TotalWidth As Integer) As String
    Return Text.PadRight(TotalWidth, " "c)
  End Function
  Public Function PadLeft(ByVal Text As String, ByVal TotalWidth As Integer) As String
    Return Text.PadLeft(TotalWidth, " "c)
  End Function

  Private Sub AppendHeader()
    If Options.BusinessName IsNot Nothing Then
      ' The name is cut to 40 characters whatever CharacterWidth is.
      AppendLine(Left(Options.BusinessName, 40), HAlignEnum.Center)
    End If
    If Options.Address1 IsNot Nothing Then
      If Options.Address1.Trim <> "" Then
        AppendLine(Options.Address1, HAlignEnum.Center)
      End If
    End If
    If Options.Address2 IsNot Nothing Then
      If Options.Address2.Trim <> "" Then
        AppendLine(Options.Address2, HAlignEnum.Center)
      End If
    End If
    If Options.City IsNot Nothing AndAlso Options.State IsNot Nothing AndAlso Options.PostalCode IsNot Nothing Then
      If Options.City.Trim <> "" AndAlso Options.State.Trim <> "" AndAlso Options.PostalCode.Trim <> "" Then
        AppendLine(String.Format("{0}, {1} {2}", Options.City, Options.State, Options.PostalCode), HAlignEnum.Center)
      End If
    End If
    ' A phone is skipped only when it is Nothing or exactly this literal; any other text, even an
    ' empty string, gets its own line.
    If Options.Phone1 IsNot Nothing AndAlso Options.Phone1 <> "(   )    -" Then
      AppendLine(Options.Phone1, HAlignEnum.Center)
    End If
    If Options.Phone2 IsNot Nothing AndAlso Options.Phone2 <> "(   )    -" Then
      AppendLine(Options.Phone2, HAlignEnum.Center)
    End If
    AppendLine(" ", HAlignEnum.Left)
  End Sub
  Public Sub AppendSeparator()
    AppendLine(StrDup(_characterWidth, CChar(_separatorCharachter)))
  End Sub
  Public Sub AppendBlankLine()
    AppendLine(" ", HAlignEnum.Left)
  End Sub
End Class
