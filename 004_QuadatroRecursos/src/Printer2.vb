' Lays out and prints product, numbering, address and table labels on a thermal label printer
' through a native printer DLL. Each public Print method follows one sequence. Conecta_Driver
' opens the port chosen by SetInterfaceFromName and applies the backfeed, darkness and model
' settings. Etq_bDescricao, Adiciona_Codigo_Barras and Etq_bGrafico then place text, barcodes and
' graphics at dot coordinates. Imprime_Etiqueta and Finaliza_Impressao print, feed and close the
' port. Vertical spacing comes from the current font size and line-height fields, which
' Atualiza_Pontuacao recomputes; these fields, the tag flag and the copy count all persist on the
' instance from one call to the next.
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices

Partial Public NotInheritable Class Printer2

#Region " Private Variables"

 ''' <summary>
 ''' Current font size for text drawn with a size of 0; Conversao_Tamanho also reads it and can
 ''' override the size a caller passes.
 ''' </summary>
 Private _etiqueta_pontuacao_Fonte As FontSize
 ''' <summary>
 ''' Vertical step in dots between text lines. Only Atualiza_Pontuacao recomputes it, so assigning a
 ''' new font size without calling it leaves the old step in place.
 ''' </summary>
 Private _etiqueta_pontuacao_Linha As Int32
 ''' <summary>
 ''' Port selector, passed as the port number to A_CreatePrn for every interface except Usb.
 ''' </summary>
 Private _Interface As InterfaceType
 ''' <summary>
 ''' Passed as the index string to A_CreatePrn when the interface is not Usb.
 ''' </summary>
 Private _Caminho_Temp As String
 ''' <summary>
 ''' When zero or less, Conecta_Driver chooses a fixed backfeed value; otherwise this value goes to
 ''' A_Set_Backfeed as is.
 ''' </summary>
 Private _Etq_Speed As Int32
 ''' <summary>
 ''' Raw darkness level, clamped and scaled by Get_Label_Width before it reaches the printer.
 ''' </summary>
 Private _Etq_Darkness As Int32
 ''' <summary>
 ''' Set through SetModel; Conecta_Driver sends the character code of its first character to
 ''' A_Set_Speed.
 ''' </summary>
 Private _Etq_Modelo As String
 ''' <summary>
 ''' When True, Imprime_Etiqueta feeds a label before printing, and Finaliza_Impressao feeds one
 ''' even when it does not print.
 ''' </summary>
 Private _Auto_Feed As Boolean
 ''' <summary>
 ''' Most print methods set this to True. PrintHeaderLabel and PrintDetailedLabel set it back to
 ''' False. After a tagged print, later labels from other methods on the same instance also use
 ''' TrueType text and the tagged line heights.
 ''' </summary>
 Private _Is_Label_With_Tag As Boolean = False
 ''' <summary>
 ''' Reset to 0 on each successful connection and increased by one for each TrueType text, so every
 ''' TrueType item in one print job gets a distinct name suffix.
 ''' </summary>
 Private _Contador_Fonte As Int32
 ''' <summary>
 ''' This is read only through GetCopies, which turns zero or less into 1. PrintFormattedLabel
 ''' assigns it directly, and the value carries over to later labels from this instance.
 ''' PrintSimpleLabel assigns it only for its own label and then restores the earlier value.
 ''' </summary>
 Private _Copias As Int32
 ''' <summary>
 ''' Enables the font shrink loop in Etq_bDescricao.
 ''' </summary>
 Private _Label_Fonte_Small As Boolean = False

#End Region

 'Listar USBs

#Region " A_EnumUSB "

 'Short A_EnumUSB(char * usbname)
 Private Declare Function A_EnumUSB _
 Lib "WINPPLA.DLL" (ByVal pstr As Byte()) As Int32

#End Region
#Region " A_GetUSBDeviceInfo "

 'Short A_GetUSBInfo(short iIndex, char * cUsbName, short * length, char* cDevID, short* usbLength)
 Private Declare Function A_GetUSBDeviceInfo _
 Lib "WINPPLA.DLL" (ByVal iIndex As Integer, _
 ByVal cUsbName As Byte(), _
 ByRef lenght As Integer, _
 ByVal cDevID As Byte(), _
 ByRef usbLength As Integer) As Int32

#End Region
#Region " A_CreatePrn "

 'Short A_CreatePrn(short iPort, char* pIndex)
 Private Declare Function A_CreatePrn _
 Lib "WINPPLA.DLL" (ByVal Print_Port As Integer, _
 <MarshalAs(System.Runtime.InteropServices.UnmanagedType.VBByRefStr)> ByRef Print_Index As String) As Int32

#End Region
#Region " A_GetUSBBufferLen "

 'Short A_GetUSBBufferLen
 Private Declare Function A_GetUSBBufferLen _
 Lib "WINPPLA.DLL" () As Int32

#End Region
#Region " A_CreateUSBPort "

 'Short A_CreateUSBPort(short iPort)
 Private Declare Function A_CreateUSBPort _
 Lib "WINPPLA.DLL" (ByVal Print_Port As Integer) As Int32

#End Region
#Region " A_CreatePort "

 'Short A_CreatePort(short iPort, short iParam, char* lpcIndex);
 Private Declare Function A_CreatePort _
 Lib "WINPPLA.DLL" (ByVal Print_Port As Integer, _
 ByVal Print_Param As Integer,
 <MarshalAs(System.Runtime.InteropServices.UnmanagedType.VBByRefStr)> ByRef Print_Index As String) As Int32

#End Region
#Region " A_ClosePrn "

 'void A_ClosePrn(void _pascal);
 Private Declare Sub A_ClosePrn _
 Lib "WINPPLA.DLL" ()

#End Region
#Region "A_Draw_Box"

 ''' <summary>
 ''' Draws a rectangle. The leading byte is a reserved value, and the last two integers are line
 ''' thickness and corner rounding.
 ''' </summary>
 Private Declare Function A_Draw_Box _
 Lib "WINPPLA.DLL" (ByVal cReserved As Byte,
 ByVal iX1 As Int32,
 ByVal iY1 As Int32,
 ByVal iX2 As Int32,
 ByVal iY2 As Int32,
 ByVal iLineThickness As Int32,
 ByVal iRound As Int32) As Int32

#End Region
#Region " A_Draw_Line "

 ''' <summary>
 ''' Draws a line between two points, with a reserved leading byte.
 ''' </summary>
 Private Declare Function A_Draw_Line _
 Lib "WINPPLA.DLL" (ByVal cReserved As Byte,
 ByVal iX1 As Int32,
 ByVal iY1 As Int32,
 ByVal iX2 As Int32,
 ByVal iY2 As Int32) As Int32

#End Region
#Region " A_Feed_Label "

 'WORD PPLA_FTYPE A_Feed_Label(void);
 Private Declare Sub A_Feed_Label _
 Lib "WINPPLA.DLL" ()

#End Region
#Region " A_Get_Graphic "

 'WORD A_Get_Graphic(short X, short Y, short W, BYTE Reserved, LPSTR String);
 Private Declare Function A_Get_Graphic _
 Lib "WINPPLA.DLL" (ByVal X As Int32,
 ByVal Y As Int32,
 ByVal W As Int32,
 ByVal Reserved As Byte,
 <MarshalAs(System.Runtime.InteropServices.UnmanagedType.VBByRefStr)> ByRef Path As String) As Int32

#End Region
#Region " A_Print_Out "

 'Short A_Print_Out(short Width, short Height, short Quanty, short ReservedQty)
 Private Declare Function A_Print_Out _
 Lib "WINPPLA.DLL" (ByVal Width As Int32,
 ByVal Height As Int32,
 ByVal Quanty As Int32,
 ByVal ReservedQty As Int32) As Int32

#End Region
#Region " A_Prn_Barcode "

 ''' <summary>
 ''' Prints a barcode. The byte after the angle selects the barcode type, and the string is passed
 ''' by reference in VB string form.
 ''' </summary>
 Private Declare Function A_Prn_Barcode _
 Lib "WINPPLA.DLL" (ByVal x As Int32,
 ByVal Y As Int32,
 ByVal Angle As Int32,
 ByVal tcode As Byte,
 ByVal cccc As Int32,
 ByVal BPI As Int32,
 ByVal Radio As Int32,
 ByVal Aligment As Byte,
 ByVal Reserved As Int32,
 <MarshalAs(System.Runtime.InteropServices.UnmanagedType.VBByRefStr)> ByRef szData As String) As Int32

#End Region
#Region " A_Prn_Text "

 'Short A_Prn_Text(short X, short Y, short Angle, short Font_idx,short Font_hor, short Font_ver, short x_Mul,BYTE Aligment, short Reverse,char* szData);
 Private Declare Function A_Prn_Text _
 Lib "WINPPLA.DLL" (ByVal X As Int32,
 ByVal Y As Int32,
 ByVal Angle As Int32,
 ByVal Font_idx As Int32,
 ByVal Font_hor As Int32,
 ByVal Font_ver As Int32,
 ByVal x_Mul As Int32,
 ByVal Aligment As Byte,
 ByVal Reverse As Int32,
 <MarshalAs(System.Runtime.InteropServices.UnmanagedType.VBByRefStr)> ByRef szData As String) As Int32

#End Region
#Region " A_Prn_Text_TrueType "

 'Short  A_Prn_Text_TrueType(short Sx, short Sx, short W, char *Ltr_Type, short H,short R, short X_Mul, short Italic, short Bold, char *Data,char *Name,short L)
 Private Declare Function A_Prn_Text_TrueType _
 Lib "WINPPLA.DLL" (ByVal Sx As Int32,
 ByVal Sy As Int32,
 ByVal W As Int32,
 <MarshalAs(System.Runtime.InteropServices.UnmanagedType.VBByRefStr)> ByRef Ltr_Type As String,
 ByVal H As Int32,
 ByVal R As Int32,
 ByVal X_Mul As Int32,
 ByVal Italic As Int32,
 ByVal Bold As Int32,
 <MarshalAs(System.Runtime.InteropServices.UnmanagedType.VBByRefStr)> ByRef Data As String,
 <MarshalAs(System.Runtime.InteropServices.UnmanagedType.VBByRefStr)> ByRef NAME As String,
 ByVal L As Int32) As Int32

#End Region
#Region " A_Set_Backfeed "

 ''' <summary>
 ''' Receives either a fixed value or the configured print speed from Conecta_Driver.
 ''' </summary>
 Private Declare Function A_Set_Backfeed _
 Lib "WINPPLA.DLL" (ByVal cReserved As Int32) As Int32

#End Region
#Region " A_Set_Sensor_Mode "

 ''' <summary>
 ''' Sets the media sensor mode and maximum gap.
 ''' </summary>
 Private Declare Function A_Set_Sensor_Mode _
 Lib "WINPPLA.DLL" (ByVal cMode As Byte,
 ByVal iMaxGap As Int32) As Int32

#End Region
#Region " A_Set_Darkness "

 ''' <summary>
 ''' Receives the scaled value from Get_Label_Width, never the raw level.
 ''' </summary>
 Private Declare Function A_Set_Darkness _
 Lib "WINPPLA.DLL" (ByVal iDarkness As Int32) As Int32

#End Region
#Region " A_Set_Speed "

 ''' <summary>
 ''' Takes a single byte; Conecta_Driver passes the character code of the model string's first
 ''' character.
 ''' </summary>
 Private Declare Function A_Set_Speed _
 Lib "WINPPLA.DLL" (ByVal iSpeed As Byte) As Int32

#End Region

 ''' <summary>
 ''' The tag flag is still False here, so the Pequeno size gives a starting line step of 10 from the
 ''' untagged table.
 ''' </summary>
 Public Sub New()

  _etiqueta_pontuacao_Fonte = FontSize.Pequeno
  Atualiza_Pontuacao()
  _Interface = InterfaceType.Lpt1
  ' Builds the default path from the application temp folder plus a file name from the resource
  ' cache.
  _Caminho_Temp = NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & StringResources.GetCachedString(1276486717)

 End Sub

#Region " Properties "

 ''' <summary>
 ''' Returns the raw stored value; 0 makes Conecta_Driver use its fixed backfeed values.
 ''' </summary>
 Public Function GetPrintSpeed() As Integer
  Return _Etq_Speed
 End Function

 Public Sub SetPrintSpeed(value As Integer)
  _Etq_Speed = value
 End Sub

 Public Function GetDarknessLevel() As Integer
  Return _Etq_Darkness
 End Function

 Public Sub SetDarknessLevel(value As Integer)
  _Etq_Darkness = value
 End Sub

 ''' <summary>
 ''' Maps the stored model string back to the enum by comparing it with the same cached strings
 ''' SetModel assigns. An empty or unknown string gives Nenhum.
 ''' </summary>
 Public Function GetModel() As PrinterModel

  Select Case _Etq_Modelo
   Case StringResources.GetCachedString(1276679631)
    Return PrinterModel.ModeloB
   Case StringResources.GetCachedString(1276871452)
    Return PrinterModel.ModeloC
   Case StringResources.GetCachedString(1276679358)
    Return PrinterModel.ModeloD
   Case StringResources.GetCachedString(1276210926)
    Return PrinterModel.ModeloE
   Case StringResources.GetCachedString(1277018721)
    Return PrinterModel.ModeloA
   Case Else
    Return PrinterModel.Nenhum
  End Select

 End Function

 ''' <summary>
 ''' Any enum value not listed stores an empty string, which makes Conecta_Driver skip A_Set_Speed.
 ''' </summary>
 Public Sub SetModel(pModelo As PrinterModel)

  Select Case pModelo
   Case PrinterModel.ModeloB
    _Etq_Modelo = StringResources.GetCachedString(1276679631)
   Case PrinterModel.ModeloC
    _Etq_Modelo = StringResources.GetCachedString(1276871452)
   Case PrinterModel.ModeloD
    _Etq_Modelo = StringResources.GetCachedString(1276679358)
   Case PrinterModel.ModeloE
    _Etq_Modelo = StringResources.GetCachedString(1276210926)
   Case PrinterModel.ModeloA
    _Etq_Modelo = StringResources.GetCachedString(1277018721)
   Case Else
    _Etq_Modelo = String.Empty
  End Select

 End Sub

 ''' <summary>
 ''' Guards against a zero or negative value put in _Copias directly, which PrintFormattedLabel and
 ''' PrintSimpleLabel both do.
 ''' </summary>
 Public Function GetCopies() As Integer

  If _Copias <= 0 Then Return 1

  Return _Copias

 End Function

 Public Sub SetCopies(value As Integer)
  ' Zero or negative input is stored as 1, so the printer always gets at least one copy.
  _Copias = If(value <= 0, 1, value)
 End Sub

 Public Function GetAutoFeed() As Boolean
  Return _Auto_Feed
 End Function

 Public Sub SetAutoFeed(value As Boolean)
  _Auto_Feed = value
 End Sub

 Public Function GetTempPath() As String
  Return _Caminho_Temp
 End Function

 Public Sub SetTempPath(value As String)
  _Caminho_Temp = value
 End Sub

 ''' <summary>
 ''' Reads the flag that turns on font shrinking in Etq_bDescricao.
 ''' </summary>
 Public Function GetMeasureText() As Boolean
  Return _Label_Fonte_Small
 End Function

 Public Sub SetMeasureText(value As Boolean)
  _Label_Fonte_Small = value
 End Sub

 ''' <summary>
 ''' Returns the display name used in the connection error message; any unmatched interface value
 ''' falls to the last cached string.
 ''' </summary>
 Public Function GetInterfaceName() As String

  Select Case _Interface
   Case InterfaceType.Arquivo
    Return StringResources.GetCachedString(1276486415)
   Case InterfaceType.Com1
    Return StringResources.GetCachedString(1277001760)
   Case InterfaceType.Com2
    Return StringResources.GetCachedString(1277001772)
   Case InterfaceType.Com3
    Return StringResources.GetCachedString(1277001784)
   Case InterfaceType.Lpt1
    Return StringResources.GetCachedString(1277001980)
   Case InterfaceType.Lpt2
    Return StringResources.GetCachedString(1277001928)
   Case InterfaceType.Lpt3
    Return StringResources.GetCachedString(1277001940)
   Case InterfaceType.Usb
    Return StringResources.GetCachedString(1277001732)
   Case Else
    Return StringResources.GetCachedString(1276486427)
  End Select

 End Function

 ''' <summary>
 ''' When the port text is empty or equals a cached marker string, the trimmed lowercase device name
 ''' is matched instead. Any text that matches none of the cached port names selects Usb.
 ''' </summary>
 Public Sub SetInterfaceFromName(pNome As String, pPorta As String)

  Dim Porta As String = pPorta

  ' This is a non-short-circuit Or, so both comparisons run; neither has side effects.
  If Porta = StringResources.GetCachedString(1276486494) Or Porta = String.Empty Then
   Porta = LCase(Trim(pNome))
  End If

  Select Case Porta
   Case StringResources.GetCachedString(1276683726)
    _Interface = InterfaceType.Lpt1
   Case StringResources.GetCachedString(1276683738)
    _Interface = InterfaceType.Lpt2
   Case StringResources.GetCachedString(1276683558)
    _Interface = InterfaceType.Lpt3
   Case StringResources.GetCachedString(1276683754)
    _Interface = InterfaceType.Com1
   Case StringResources.GetCachedString(1276683766)
    _Interface = InterfaceType.Com2
   Case StringResources.GetCachedString(1276683714)
    _Interface = InterfaceType.Com3
   Case StringResources.GetCachedString(1276485797)
    _Interface = InterfaceType.Arquivo
   Case Else
    _Interface = InterfaceType.Usb
  End Select

 End Sub

#End Region

#Region " Funcoes "

 ''' <summary>
 ''' A blank path draws nothing. The native call receives width 1 and the reserved byte 66 as fixed
 ''' arguments.
 ''' </summary>
 Private Sub Etq_bGrafico(bArquivo As String, X As Int32, Y As Int32)

  If Not Trim(bArquivo) = String.Empty Then

   A_Get_Graphic(X, Y, 1, 66, bArquivo)

  End If

 End Sub
 ''' <summary>
 ''' Draws a box with line thickness 1 and rounding 1, using the fixed reserved byte 65.
 ''' </summary>
 Private Sub Adiciona_Linha_Box(ByVal PosiX As Int32, ByVal PosiY As Int32, ByVal Width_X As Int32, ByVal Height_Y As Int32)
  A_Draw_Box(65, PosiX, PosiY, Width_X, Height_Y, 1, 1)
 End Sub

 ''' <summary>
 ''' The third argument goes into the native second X slot and 1 into the second Y slot.
 ''' PrintFormattedLabel passes 300 there for the rule under its composition text.
 ''' </summary>
 Private Sub Adiciona_Linha(PosiX As Int32, PosiY As Int32, Height_Y As Int32)
  A_Draw_Line(65, PosiX, PosiY, Height_Y, 1)
 End Sub

 ''' <summary>
 ''' Draws one line of text when it is not blank. A size of 0 means the instance's current size. The
 ''' tag flag picks a TrueType call with a numbered font name, or the built-in font call. Italic and
 ''' Bold_Active only affect the TrueType path.
 ''' </summary>
 Private Sub Etq_bDescricao(ByVal bDescricao As String, PosiX As Int32, ByVal PosiY As Int32,
                            ByVal pFonte_Tamanho As FontSize, Italic As Boolean, Bold_Active As Boolean)

  If Not Trim(bDescricao) = String.Empty Then

   ' Every caller passes 0 except the series line in PrintDetailedLabel, so most text uses the
   ' instance's current size. The line step is refreshed here too.
   If pFonte_Tamanho = 0 Then
    pFonte_Tamanho = _etiqueta_pontuacao_Fonte
    Atualiza_Pontuacao()
   End If

   ' Conversao_Tamanho looks at the instance field first. Grande and ExtraGrande give 25 and 38
   ' whatever size was passed in.
   Dim Fonte_Size_Width As Int32 = Conversao_Tamanho(pFonte_Tamanho)

   If _Label_Fonte_Small Then

    Dim _Font_Child As New Font(If(_Is_Label_With_Tag, StringResources.GetCachedString(1276679619), "Arial"), Fonte_Size_Width)

    ' The font is created once before the loop, so each pass measures the same width. While PosiX
    ' plus that width is nonzero, both sizes drop by one per pass until the width value falls
    ' below 8. For example, a start of 38 takes 31 passes to reach 7, and the built-in size drops
    ' by 31 as well.
    Do While Not PosiX + NORRARA.Imagens.TamanhoTexto(bDescricao, _Font_Child, 0, GraphicsUnit.Millimeter).Width = 0

     If Fonte_Size_Width < 8 Then Exit Do

     Fonte_Size_Width -= 1
     pFonte_Tamanho -= 1

    Loop

    _Font_Child.Dispose()

    ' The shrink can push the built-in font size below zero, so it is held at 0.
    If pFonte_Tamanho < 0 Then pFonte_Tamanho = 0

   End If

   If _Is_Label_With_Tag Then

    ' The counter gives each TrueType text in this job a new name suffix: 1, 2, 3 and so on, after
    ' a fixed cached prefix.
    _Contador_Fonte += 1

    ' Bold maps to weight 400 and normal to 1. Italic maps to 1 or 0.
    A_Prn_Text_TrueType(PosiX, PosiY, Fonte_Size_Width, StringResources.GetCachedString(1276486468), 1, If(Bold_Active, 400, 1), 0, If(Italic, 1, 0), 0,
                        StringResources.GetCachedString(1276871444) & CStr(_Contador_Fonte), bDescricao, 1)

    Exit Sub

   End If

   ' Fixed arguments: angle 1, size multipliers 1, alignment byte 78, no reverse printing.
   A_Prn_Text(PosiX, PosiY, 1, pFonte_Tamanho, 1, 1, 1, 78, 0, bDescricao)

  End If

 End Sub

 ''' <summary>
 ''' Skips blank codes and one cached sentinel value. The type byte is the character code of one of
 ''' two cached strings, chosen by Tipo_Alternativo. Arguments go to the native call by position:
 ''' the alignment goes in the angle slot, then rotation, width and height.
 ''' </summary>
 Private Sub Adiciona_Codigo_Barras(bCodigo As String, PosiX As Int32, PosiY As Int32, Altura As Int32,
                                    pAlinhamento As TextAlignment, Tipo_Alternativo As Boolean, Largura As Int32, pRotacao As RotationMode)

  If Trim(bCodigo) <> String.Empty AndAlso Trim(bCodigo) <> StringResources.GetCachedString(1276648305) Then

   A_Prn_Barcode(PosiX, PosiY, pAlinhamento,
                 CByte(Asc(If(Tipo_Alternativo, StringResources.GetCachedString(1277005145), StringResources.GetCachedString(1277018721)))),
                 pRotacao, Largura, Altura, 78, 0, bCodigo)

  End If

 End Sub

#Region " FUNCOES DA dll "

 ''' <summary>
 ''' Feeds first when auto-feed is on, then prints GetCopies() copies of the label built so far.
 ''' DoEvents lets the UI process messages around the blocking native call.
 ''' </summary>
 Private Sub Imprime_Etiqueta()

  If _Auto_Feed Then A_Feed_Label()

  NORRARA.Visual.Forms.DoEvents()
  A_Print_Out(1, 1, GetCopies(), 1)
  NORRARA.Visual.Forms.DoEvents()

 End Sub

 ''' <summary>
 ''' Ends a print job. With pImprimir it prints through Imprime_Etiqueta; otherwise it only feeds
 ''' when auto-feed is on. The port is always closed afterwards, so a new Conecta_Driver is needed
 ''' before more output.
 ''' </summary>
 Private Sub Finaliza_Impressao(pImprimir As Boolean)

  NORRARA.Visual.Forms.DoEvents()

  If pImprimir Then
   Imprime_Etiqueta()
  ElseIf _Auto_Feed Then
   A_Feed_Label()
  End If

  NORRARA.Visual.Forms.DoEvents()
  A_ClosePrn()
  NORRARA.Visual.Forms.DoEvents()

 End Sub

 <MethodImpl(MethodImplOptions.NoInlining Or MethodImplOptions.NoOptimization)>
 Private Sub Conecta_USB()

  ' A VB upper bound of 128 gives 129 bytes.
  Dim cName As Byte() = New Byte(128) {}

  ' Adding 1 and comparing with 1 is the same as requiring a positive buffer length; zero or less
  ' raises error -998.
  If A_GetUSBBufferLen() + 1 > 1 Then

   'Listando as portas
   Dim iRet As Int32
   'As 128 Encontram-se no manual do Sdk.
   Dim iLenght As Integer = 128 'Tamanho do Buffer
   ' ByRef length for the device ID buffer. A_GetUSBDeviceInfo overwrites it, and the updated
   ' value limits how many bytes are decoded for A_CreatePrn.
   Dim iuSBLenght As Integer = 128 'Tamanho do USB
   Dim Lenght As Byte()
   ReDim Lenght(iLenght)
   Dim Name As Byte()
   ReDim Name(iuSBLenght)
   'Tamanhos do Buffer e do Usb devem ser 128
   iLenght = 128
   iuSBLenght = 128
   ' The names are enumerated into cName, which is then not read again. Only device index 1 is
   ' queried afterwards.
   A_EnumUSB(cName)
   'Buffer
   A_GetUSBDeviceInfo(1, Lenght, iLenght, Name, iuSBLenght)
   'Creating Print Port...
   iRet = A_CreatePrn(12, System.Text.Encoding.ASCII.GetString(Name, 0, iuSBLenght))
   ' A positive result raises error -999. The raised error reaches the Catch in Conecta_Driver,
   ' which shows the message and returns False.
   If 0 < iRet Then
    Err.Raise(-999, "Init_Label", "EnumUSB, Retorno menor que valor esperado", Nothing, Nothing)
   End If

  Else
   Err.Raise(-998, "Init_Label", "EnumUSB, Numero de Portas USB retornado co resultado invalido", Nothing, Nothing)
  End If

 End Sub

 ''' <summary>
 ''' Opens the port and applies settings. Any exception, including those raised on purpose here or
 ''' in Conecta_USB, shows a critical message with the interface name and returns False. Callers
 ''' then exit without printing.
 ''' </summary>
 Private Function Conecta_Driver() As Boolean

  Try

   If _Interface = InterfaceType.Usb Then
    Conecta_USB()
   Else
    If 0 < A_CreatePrn(_Interface, _Caminho_Temp) Then
     Err.Raise(-999, "Init_Label", "A_CreatePrn, Retorno menor que valor esperado", Nothing, Nothing)
    End If
   End If

   ' With no configured speed, the backfeed is 320 when the feature-flag value matches the given
   ' string, whether or not auto-feed is on. Otherwise it is 290 with auto-feed and 220 without.
   If _Etq_Speed <= 0 Then

    If _Auto_Feed Then

     If AppSession.Session.FeatureFlags.vvu() = "Argox_OS-2140_305" Then
      A_Set_Backfeed(320)
     Else
      A_Set_Backfeed(290)
     End If

    ElseIf AppSession.Session.FeatureFlags.vvu() = "Argox_OS-2140_305" Then
     A_Set_Backfeed(320)
    Else
     A_Set_Backfeed(220)
    End If

   Else

    A_Set_Backfeed(_Etq_Speed)

   End If

   ' For example, a darkness of 0 is clamped to 5, so 50 is passed on as the second argument to
   ' the percentage helper.
   A_Set_Darkness(Get_Label_Width(_Etq_Darkness))

   ' Only the first character of the model string matters here.
   If Not String.IsNullOrWhiteSpace(_Etq_Modelo) Then A_Set_Speed(CByte(Asc(_Etq_Modelo)))

   ' Restarts TrueType font numbering for this job.
   _Contador_Fonte = 0

   Return True

  Catch ex As Exception

   NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276486623) & GetInterfaceName(), MsgBoxStyle.Critical, String.Empty)
   Return False

  End Try

 End Function

 ''' <summary>
 ''' Returns the temp-folder path of a graphic for known feature-flag values. If the file is
 ''' missing, it first extracts an embedded resource there, with the resource name built by swapping
 ''' a cached token for a flag-specific one. Unknown flags, or an extraction that leaves no file,
 ''' give an empty string.
 ''' </summary>
 Private Function Busca_Arquivo_Grafico() As String

  Dim Arquivo As String = NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & StringResources.GetCachedString(1276485632)

  If AppSession.Session.FeatureFlags.vvu() = "Argox_OS-2140_305" Then

   If Not NORRARA.Arquivos.ArquivoExiste(Arquivo, False) Then
    ResourceLoader.ExtractResourceFile(Replace(StringResources.GetCachedString(1276485645), StringResources.GetCachedString(1277148083), StringResources.GetCachedString(1276485743)), Arquivo)
   End If

  ElseIf AppSession.Session.FeatureFlags.vvu() = "Argox OS-2140 (305)" Then

   If Not NORRARA.Arquivos.ArquivoExiste(Arquivo, False) Then
    ResourceLoader.ExtractResourceFile(Replace(StringResources.GetCachedString(1276485645), StringResources.GetCachedString(1277148083), StringResources.GetCachedString(1276485755)), Arquivo)
   End If

  ElseIf AppSession.Session.FeatureFlags.vvu() = StringResources.GetCachedString(1276485707) Then

   If Not NORRARA.Arquivos.ArquivoExiste(Arquivo, False) Then
    ResourceLoader.ExtractResourceFile(Replace(StringResources.GetCachedString(1276485645), StringResources.GetCachedString(1277148083), StringResources.GetCachedString(1276485724)), Arquivo)
   End If

  Else

   Arquivo = String.Empty

  End If

  If Arquivo <> String.Empty AndAlso NORRARA.Arquivos.ArquivoExiste(Arquivo, False) Then
   Return Arquivo
  Else
   Return String.Empty
  End If

 End Function

#End Region

#End Region

#Region " Atualiza_Pontos "

 ''' <summary>
 ''' Clamps the level to 1..10, with 0 or less becoming 5, and passes 20 and ten times the level to
 ''' the percentage helper. A level of 12 becomes 10, so 100 is passed.
 ''' </summary>
 Private Shared Function Get_Label_Width(ByVal Etiqueta_Width As Int32) As Int32

  'Verificando os Limites
  If Etiqueta_Width <= 0 Then

   Etiqueta_Width = 5

  ElseIf Etiqueta_Width > 10 Then

   Etiqueta_Width = 10

  End If

  Return CInt(NORRARA.Numeros.CalculaPercentual(20, Etiqueta_Width * 10, False, False))

 End Function

#End Region

#Region " Label_Normal "

 ''' <summary>
 ''' Linha com o Codigo de Barras, Descricao, Codigo, Referenciado, Fornecedor, Linha
 ''' </summary>
 ''' <returns></returns>
 ''' <remarks></remarks>
 Public Function PrintLabelLines(ByVal pCodigo_de_Barras As String, Codigo As String, ByVal pReferencia As String, ByVal pFornecedor As String, ByVal pLinha As String, ByVal pColecao As String, ByVal pTamanho As String, ByVal pDescricao As String) As Boolean

  ' Prints seven tagged text lines at X 20, starting at Y 25. UltraGrande with the tag gives a
  ' step of 22, so the last line sits at Y 25 + 6 × 22 = 157. A single Finaliza_Impressao prints
  ' GetCopies() copies and closes the port.
  PrintLabelLines = False

  If Not Conecta_Driver() Then Exit Function

  ' Set after connecting, so a failed connection leaves the earlier flag value in place.
  _Is_Label_With_Tag = True
  'Pontuacao
  _etiqueta_pontuacao_Fonte = FontSize.UltraGrande
  Atualiza_Pontuacao()
  'Inicio
  Dim PosiY As Int32 = 25
  Dim PosiX As Int32 = 20

  'Descricao
  Etq_bDescricao(pDescricao, PosiX, PosiY, 0, False, False)
  PosiY += _etiqueta_pontuacao_Linha

  Etq_bDescricao(pTamanho, PosiX, PosiY, 0, False, False)
  PosiY += _etiqueta_pontuacao_Linha

  Etq_bDescricao(StringResources.GetCachedString(1276486678) & pLinha, PosiX, PosiY, 0, False, False)
  PosiY += _etiqueta_pontuacao_Linha

  Etq_bDescricao(pFornecedor & " - " & pColecao, PosiX, PosiY, 0, False, False)
  PosiY += _etiqueta_pontuacao_Linha

  Etq_bDescricao(StringResources.GetCachedString(1276486754) & pReferencia, PosiX, PosiY, 0, False, False)
  PosiY += _etiqueta_pontuacao_Linha

  'Codigo
  Etq_bDescricao("Cod: " & Codigo, PosiX, PosiY, 0, False, False)
  PosiY += _etiqueta_pontuacao_Linha

  'CODIGO BARRAS
  Etq_bDescricao("Ref: " & pCodigo_de_Barras, PosiX, PosiY, 0, False, False)

  Finaliza_Impressao(True)

  PrintLabelLines = True

 End Function

 ''' <summary>
 ''' Prints one label per count when pSequencial is set, otherwise one label. Each label gets its
 ''' own Imprime_Etiqueta inside the loop. Finaliza_Impressao(False) then only feeds and closes, so
 ''' the last label is not printed twice.
 ''' </summary>
 Public Function PrintNumberedLabels(pNumero As Integer, pQuantidade As Integer, pCodigo_de_Barras As String, Codigo As String, pReferencia As String, pFornecedor As String, pLinha As String, pColecao As String, pDescricao As String, pSequencial As Boolean, pVolume As Integer) As Boolean

  Dim PosiY, PosiX, Quantidade, Contador As Int32

  PrintNumberedLabels = False

  If Not Conecta_Driver() Then Exit Function

  _Is_Label_With_Tag = True
  _etiqueta_pontuacao_Fonte = FontSize.ExtraGrande
  Atualiza_Pontuacao()

  If pSequencial Then
   Quantidade = pQuantidade
   If Quantidade <= 0 Then Quantidade = 1
  Else
   Quantidade = 1
  End If

  ' OrElse short-circuits, so the confirmation box only appears above 20 labels. If the user
  ' declines, the port is closed without printing.
  If Quantidade <= 20 OrElse NORRARA.Geral.MsgBox_Pergunta(StringResources.GetCachedString(1276486777), MsgBoxStyle.OkOnly, String.Empty) Then

   For Contador = 1 To Quantidade

    ' The position is reset for each label in the loop. The tagged ExtraGrande step is 18.
    PosiY = 7
    PosiX = 20

    Etq_bDescricao(StringResources.GetCachedString(1276487049) & CStr(pNumero), PosiX, PosiY, 0, False, False)

    ' The quantity line depends on the raw pQuantidade, not the adjusted count. For example,
    ' sequential with pQuantidade 3 prints the cached prefix, counter, separator and total 3 on
    ' each of three labels.
    If pQuantidade <> 0 Then
     PosiY += _etiqueta_pontuacao_Linha
     If pSequencial Then
      Etq_bDescricao(StringResources.GetCachedString(1276487069) & CStr(Contador) & StringResources.GetCachedString(1276487159) & CStr(Quantidade), PosiX, PosiY, 0, False, False)
     Else
      Etq_bDescricao(StringResources.GetCachedString(1276487106) & CStr(pQuantidade), PosiX, PosiY, 0, False, False)
     End If
    End If

    If pVolume <> 0 Then
     PosiY += _etiqueta_pontuacao_Linha
     Etq_bDescricao(StringResources.GetCachedString(1276487128) & CStr(pVolume), PosiX, PosiY, 0, False, False)
    End If

    PosiY += _etiqueta_pontuacao_Linha
    Etq_bDescricao(pDescricao, PosiX, PosiY, 0, False, False)
    PosiY += _etiqueta_pontuacao_Linha
    Etq_bDescricao(StringResources.GetCachedString(1276486678) & pLinha, PosiX, PosiY, 0, False, False)
    PosiY += _etiqueta_pontuacao_Linha
    Etq_bDescricao(pFornecedor & " - " & pColecao, PosiX, PosiY, 0, False, False)
    PosiY += _etiqueta_pontuacao_Linha
    Etq_bDescricao(StringResources.GetCachedString(1276486754) & pReferencia, PosiX, PosiY, 0, False, False)
    PosiY += _etiqueta_pontuacao_Linha
    Etq_bDescricao("Cod: " & Codigo, PosiX, PosiY, 0, False, False)
    PosiY += _etiqueta_pontuacao_Linha
    Etq_bDescricao(pCodigo_de_Barras, PosiX, PosiY, 0, False, False)

    Imprime_Etiqueta()

   Next

   Finaliza_Impressao(False)

   PrintNumberedLabels = True

  Else

   A_ClosePrn()

  End If

 End Function

 ''' <summary>
 ''' Same flow as PrintNumberedLabels, with series and batch appended to the number line when they
 ''' are not empty. It adds a size line, a 75-dash separator and a closing line built from an
 ''' address field of the session.
 ''' </summary>
 Public Function PrintFullLabel(pNumero As Integer, pQuantidade As Integer, pCodigo_de_Barras As String, Codigo As String, pReferencia As String, pFornecedor As String, pLinha As String, pColecao As String, pDescricao As String, pSequencial As Boolean, pVolume As Integer, pTamanho As String, pSerie As String, pLote As String) As Boolean

  Dim PosiY, PosiX, Quantidade, Contador As Int32

  PrintFullLabel = False

  If Not Conecta_Driver() Then Exit Function

  _Is_Label_With_Tag = True
  _etiqueta_pontuacao_Fonte = FontSize.ExtraGrande
  Atualiza_Pontuacao()

  If pSequencial Then
   Quantidade = pQuantidade
   If Quantidade <= 0 Then Quantidade = 1
  Else
   Quantidade = 1
  End If

  If Quantidade <= 20 OrElse NORRARA.Geral.MsgBox_Pergunta(StringResources.GetCachedString(1276486777), MsgBoxStyle.OkOnly, String.Empty) Then

   For Contador = 1 To Quantidade

    PosiY = 7
    PosiX = 20

    ' An empty series or batch adds nothing. A non-empty series is upper-cased after its cached
    ' prefix.
    Etq_bDescricao(StringResources.GetCachedString(1276487049) & CStr(pNumero) &
                   If(pSerie = String.Empty, String.Empty, StringResources.GetCachedString(1276685616) & UCase(pSerie)) &
                   If(pLote = String.Empty, String.Empty, StringResources.GetCachedString(1276486057) & pLote), PosiX, PosiY, 0, False, False)

    If pQuantidade <> 0 Then
     PosiY += _etiqueta_pontuacao_Linha
     If pSequencial Then
      Etq_bDescricao(StringResources.GetCachedString(1276487069) & CStr(Contador) & StringResources.GetCachedString(1276487159) & CStr(Quantidade), PosiX, PosiY, 0, False, False)
     Else
      Etq_bDescricao(StringResources.GetCachedString(1276487106) & CStr(pQuantidade), PosiX, PosiY, 0, False, False)
     End If
    End If

    If pVolume <> 0 Then
     PosiY += _etiqueta_pontuacao_Linha
     Etq_bDescricao(StringResources.GetCachedString(1276487128) & CStr(pVolume), PosiX, PosiY, 0, False, False)
    End If

    PosiY += _etiqueta_pontuacao_Linha
    Etq_bDescricao(pDescricao, PosiX, PosiY, 0, False, False)
    PosiY += _etiqueta_pontuacao_Linha
    Etq_bDescricao(StringResources.GetCachedString(1276681707) & pTamanho, PosiX, PosiY, 0, False, False)
    PosiY += _etiqueta_pontuacao_Linha
    Etq_bDescricao(StringResources.GetCachedString(1276486678) & pLinha, PosiX, PosiY, 0, False, False)
    PosiY += _etiqueta_pontuacao_Linha
    Etq_bDescricao(pFornecedor & " - " & pColecao, PosiX, PosiY, 0, False, False)
    PosiY += _etiqueta_pontuacao_Linha
    Etq_bDescricao(StringResources.GetCachedString(1276486754) & pReferencia, PosiX, PosiY, 0, False, False)
    PosiY += _etiqueta_pontuacao_Linha
    Etq_bDescricao("Cod: " & Codigo, PosiX, PosiY, 0, False, False)
    PosiY += _etiqueta_pontuacao_Linha
    Etq_bDescricao(pCodigo_de_Barras, PosiX, PosiY, 0, False, False)
    PosiY += _etiqueta_pontuacao_Linha
    Etq_bDescricao(New String("-"c, 75), PosiX, PosiY, 0, False, False)
    PosiY += _etiqueta_pontuacao_Linha
    Etq_bDescricao(StringResources.GetCachedString(1276486072) & AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276645214)) & StringResources.GetCachedString(1276486020), PosiX, PosiY, 0, False, False)

    Imprime_Etiqueta()

   Next

   Finaliza_Impressao(False)

   PrintFullLabel = True

  Else

   A_ClosePrn()

  End If

 End Function

 ''' <summary>
 ''' Symbols and accents are stripped from every input before connecting. The barcode uses only its
 ''' first 12 characters and takes 40 dots of height.
 ''' </summary>
 Public Function PrintHeaderLabel(pDescricao As String, Codigo As String, pReferencia As String, pCodigo_de_Barras As String) As Boolean

  pDescricao = NORRARA.Formatacao.Tira_Acentos(NORRARA.Formatacao.Tira_Simbolos(pDescricao, False, False, True, String.Empty, False, False, True, False))
  Codigo = NORRARA.Formatacao.Tira_Acentos(NORRARA.Formatacao.Tira_Simbolos(Codigo, False, False, True, String.Empty, False, False, True, False))
  pReferencia = NORRARA.Formatacao.Tira_Acentos(NORRARA.Formatacao.Tira_Simbolos(pReferencia, False, False, True, String.Empty, False, False, True, False))
  pCodigo_de_Barras = NORRARA.Formatacao.Tira_Acentos(NORRARA.Formatacao.Tira_Simbolos(pCodigo_de_Barras, False, False, True, String.Empty, False, False, True, False))

  PrintHeaderLabel = False

  If Not Conecta_Driver() Then Exit Function

  Dim PosiY As Int32 = 10
  Dim PosiX As Int32 = 30

  ' This method clears the tag flag, so the line height is always the untagged 15.
  _Is_Label_With_Tag = False
  _etiqueta_pontuacao_Fonte = FontSize.Normal
  Atualiza_Pontuacao()

  If Trim(pCodigo_de_Barras) <> String.Empty Then
   ' Worked positions: Y starts at 10 and the barcode moves it to 50, so the three text lines fall
   ' at 65, 80 and 95. Without a barcode they fall at 25, 40 and 55.
   Adiciona_Codigo_Barras(Trim(Left(pCodigo_de_Barras, 12)), PosiX, PosiY, 30, TextAlignment.Esquerda, True, 0, RotationMode.Normal)
   PosiY += 40
  End If

  PosiY += _etiqueta_pontuacao_Linha
  Etq_bDescricao(StringResources.GetCachedString(1276485809) & Codigo, PosiX, PosiY, 0, False, False)
  PosiY += _etiqueta_pontuacao_Linha
  Etq_bDescricao(StringResources.GetCachedString(1276485762) & pReferencia, PosiX, PosiY, 0, False, False)
  PosiY += _etiqueta_pontuacao_Linha
  Etq_bDescricao(pDescricao, PosiX, PosiY, 0, False, False)

  Finaliza_Impressao(True)

  PrintHeaderLabel = True

 End Function

 ''' <summary>
 ''' Prints pCopias copies of this label, then restores the earlier copy count, including when
 ''' connection fails. The tag flag is set before connecting, so it stays True even if the
 ''' connection fails.
 ''' </summary>
 Public Function PrintSimpleLabel(pDescricao As String, Codigo As String, pNome As String, pCodigo_de_Barras As String, pCopias As Integer) As Boolean

  Dim Copias_Anterior As Int32 = _Copias
  _Copias = pCopias

  pDescricao = NORRARA.Formatacao.Tira_Acentos(NORRARA.Formatacao.Tira_Simbolos(pDescricao, False, False, True, String.Empty, False, False, True, False))
  pNome = NORRARA.Formatacao.Tira_Acentos(NORRARA.Formatacao.Tira_Simbolos(pNome, False, False, True, String.Empty, False, False, True, False))

  _Is_Label_With_Tag = True

  PrintSimpleLabel = False

  If Not Conecta_Driver() Then
   _Copias = Copias_Anterior
   Exit Function
  End If

  Dim PosiY As Int32 = 0

  _etiqueta_pontuacao_Fonte = FontSize.ExtraGrande
  Atualiza_Pontuacao()

  Dim PosiX As Int32

  If Trim(pCodigo_de_Barras) <> String.Empty Then
   PosiX = 30
   PosiY += 8
   Adiciona_Codigo_Barras(Trim(Left(pCodigo_de_Barras, 12)), PosiX, PosiY, 30, TextAlignment.Esquerda, True, 1, RotationMode.Dupla)
   ' With a barcode at Y 8, the next position is 8 + 18 + 4 = 30, so the name prints at 48.
   ' Without one, the name prints at 18.
   PosiY = PosiY + _etiqueta_pontuacao_Linha + 4
  End If

  PosiX = 30
  PosiY += _etiqueta_pontuacao_Linha
  Etq_bDescricao(StrConv(pNome, VbStrConv.ProperCase), PosiX, PosiY, 0, False, False)

  If Codigo <> String.Empty Then
   PosiY += _etiqueta_pontuacao_Linha
   Etq_bDescricao(StringResources.GetCachedString(1276485672) & Codigo, PosiX, PosiY, 0, False, False)
  End If

  PosiY += _etiqueta_pontuacao_Linha
  ' Only the size field changes here, so the description uses the Normal size but the step stays
  ' 18. The field also stays Normal for later calls until a method assigns it again.
  _etiqueta_pontuacao_Fonte = FontSize.Normal
  Etq_bDescricao(pDescricao, PosiX, PosiY, 0, False, False)

  Finaliza_Impressao(True)
  _Copias = Copias_Anterior

  PrintSimpleLabel = True

 End Function

#End Region

#Region " Label_Tipo_Normal 4G e 8G "

 ''' <summary>
 ''' Builds a product label in the untagged built-in font: optional graphic, series, a right-aligned
 ''' barcode at X 380, then text lines from Y 3 with a step of 15. pResumido swaps the detail lines
 ''' for order, invoice and two fixed lines, and clears the code.
 ''' </summary>
 Public Function PrintDetailedLabel(pDescricao As String, pNome As String, pReferencia As String, pTamanho As String, pLinha As String, pColecao As String, pCor As String, pCodigo_de_Barras As String, pComplemento As String, pFornecedor As String, pCodigo As String, pGrade As String, pSerie As String, pResumido As Boolean, pPedido As String, pNota As String) As Boolean

  ' The cached substitutions use text comparison, so they ignore case. Upper-casing happens before
  ' the second substitution.
  pDescricao = UCase(Replace(pDescricao, StringResources.GetCachedString(1276486960), StringResources.GetCachedString(1276486915), 1, -1, CompareMethod.Text))
  pDescricao = Replace(pDescricao, StringResources.GetCachedString(1276486921), StringResources.GetCachedString(1276486915), 1, -1, CompareMethod.Text)

  PrintDetailedLabel = False

  If Not Conecta_Driver() Then Exit Function

  _Is_Label_With_Tag = False

  ' A colour equal to a cached value, or the summary mode, hides the code, so the first line then
  ' shows only the reference.
  If Trim(pCor) = StringResources.GetCachedString(1277098514) OrElse pResumido Then
   pCodigo = String.Empty
  End If

  Dim _PosiY, _PosiX As Int32

  Dim _Arquivo_Grafico As String = Busca_Arquivo_Grafico()

  If Trim(_Arquivo_Grafico) <> String.Empty Then

   ' One feature-flag value places the graphic at Y 135; all others use 145.
   If AppSession.Session.FeatureFlags.vvu() = "Argox OS-2140 (305)" Then
    _PosiY = 135
   Else
    _PosiY = 145
   End If

   _PosiX = 30
   Etq_bGrafico(_Arquivo_Grafico, _PosiX, _PosiY)

  End If

  If pSerie.Length > 0 Then
   _PosiX = 160
   _PosiY = 142
   ' This is the only call with an explicit size. With the tag cleared, the bold flag has no
   ' effect. The width from Conversao_Tamanho still depends on whatever size field was left from
   ' earlier.
   Etq_bDescricao(pSerie, _PosiX, _PosiY, FontSize.MuitoGrande, False, True)
  End If

  _PosiY = 40
  _PosiX = 380

  If Trim(pCodigo_de_Barras) <> String.Empty Then
   ' The barcode is not cut to 12 characters here, unlike the other methods, and uses the
   ' non-alternate type.
   Adiciona_Codigo_Barras(Trim(pCodigo_de_Barras), _PosiX, _PosiY, 30, TextAlignment.Direita, False, 0, RotationMode.Normal)
  End If

  _PosiY = 3
  _PosiX = 30

  _etiqueta_pontuacao_Fonte = FontSize.Normal
  Atualiza_Pontuacao()

  If Trim(pCodigo) <> String.Empty Or Trim(pReferencia) <> String.Empty Then

   _PosiY += _etiqueta_pontuacao_Linha
   ' Each part appears only when not blank, each with its cached prefix. The joined result is
   ' trimmed.
   Etq_bDescricao(Trim(If(Trim(pCodigo) = String.Empty, String.Empty, StringResources.GetCachedString(1276486936) & pCodigo) &
                       If(Trim(pReferencia) = String.Empty, String.Empty, StringResources.GetCachedString(1276487017) & pReferencia)), _PosiX, _PosiY, 0, False, False)

  End If

  If Not pResumido Then

   If Trim(pFornecedor) <> String.Empty Then
    _PosiY += _etiqueta_pontuacao_Linha
    Etq_bDescricao(pFornecedor, _PosiX, _PosiY, 0, False, False)
   End If

   If Trim(pComplemento) <> String.Empty Then
    _PosiY += _etiqueta_pontuacao_Linha
    Etq_bDescricao(pComplemento, _PosiX, _PosiY, 0, False, False)
   End If

  End If

  _etiqueta_pontuacao_Fonte = FontSize.Normal
  Atualiza_Pontuacao()

  If pResumido Then

   If Trim(pPedido) <> String.Empty OrElse Trim(pNota) <> String.Empty Then
    _PosiY += _etiqueta_pontuacao_Linha
    Etq_bDescricao(StringResources.GetCachedString(1276487032) & pPedido & StringResources.GetCachedString(1276486997) & pNota, _PosiX, _PosiY, 0, False, False)
   End If

   _PosiY += _etiqueta_pontuacao_Linha
   Etq_bDescricao(StringResources.GetCachedString(1276486315), _PosiX, _PosiY, 0, False, False)
   _PosiY += _etiqueta_pontuacao_Linha
   Etq_bDescricao(StringResources.GetCachedString(1276486283), _PosiX, _PosiY, 0, False, False)

  Else

   If Trim(pLinha) <> String.Empty Then
    _PosiY += _etiqueta_pontuacao_Linha
    Etq_bDescricao(StringResources.GetCachedString(1276486389) & pLinha, _PosiX, _PosiY, 0, False, False)
   End If

   If Trim(pColecao) <> String.Empty Then
    _PosiY += _etiqueta_pontuacao_Linha
    Etq_bDescricao(StringResources.GetCachedString(1276486352) & pColecao, _PosiX, _PosiY, 0, False, False)
   End If

   If Trim(pGrade) <> String.Empty Then
    _PosiY += _etiqueta_pontuacao_Linha
    Etq_bDescricao(StringResources.GetCachedString(1276486184) & pGrade, _PosiX, _PosiY, 0, False, False)
   End If

   If Trim(pTamanho) <> String.Empty OrElse Trim(pCor) <> String.Empty Then
    _PosiY += _etiqueta_pontuacao_Linha
    ' When the colour is blank, the line starts with the cached separator and the size, and the
    ' outer Trim removes leading spaces.
    Etq_bDescricao(Trim(If(Trim(pCor) = String.Empty, String.Empty, StringResources.GetCachedString(1276486156) & pCor) &
                        StringResources.GetCachedString(1276644595) & Trim(pTamanho)), _PosiX, _PosiY, 0, False, False)
   End If

  End If

  _PosiY += _etiqueta_pontuacao_Linha
  ' The name is cut to its first 40 characters.
  Etq_bDescricao(StringResources.GetCachedString(1276486245) & Left(pNome, 40), _PosiX, _PosiY, 0, False, False)
  _PosiY += _etiqueta_pontuacao_Linha
  Etq_bDescricao(pDescricao, _PosiX, _PosiY, 0, False, False)

  Finaliza_Impressao(True)

  PrintDetailedLabel = True

 End Function

 ''' <summary>
 ''' Prints a graphic at (30, 145) when one is found, today's date, a fixed cached line, the name
 ''' cut to 40 characters, and the description. The tag flag is not set here, so the previous call
 ''' decides between TrueType and built-in text and picks the line-step table.
 ''' </summary>
 Public Function PrintDatedAddress(pDescricao As String, pNome As String) As Boolean

  pDescricao = UCase(Replace(pDescricao, StringResources.GetCachedString(1276486960), StringResources.GetCachedString(1276486915), 1, -1, CompareMethod.Text))
  pDescricao = Replace(pDescricao, StringResources.GetCachedString(1276486921), StringResources.GetCachedString(1276486915), 1, -1, CompareMethod.Text)

  PrintDatedAddress = False

  If Not Conecta_Driver() Then Exit Function

  Dim _PosiY, _PosiX As Int32

  Dim _Arquivo_Grafico As String = Busca_Arquivo_Grafico()

  If Trim(_Arquivo_Grafico) <> String.Empty Then
   _PosiY = 145
   _PosiX = 30
   Etq_bGrafico(_Arquivo_Grafico, _PosiX, _PosiY)
  End If

  _PosiY = 3
  _PosiX = 30

  _etiqueta_pontuacao_Fonte = FontSize.Normal
  Atualiza_Pontuacao()

  _PosiY += _etiqueta_pontuacao_Linha
  Etq_bDescricao(NORRARA.Formatacao.CDataBrasil(Now.Date, False, StringResources.GetCachedString(1276649005)), _PosiX, _PosiY, 0, False, False)
  _PosiY += _etiqueta_pontuacao_Linha
  Etq_bDescricao(StringResources.GetCachedString(1276486261), _PosiX, _PosiY, 0, False, False)
  _PosiY += _etiqueta_pontuacao_Linha
  Etq_bDescricao(StringResources.GetCachedString(1276486245) & Left(pNome, 40), _PosiX, _PosiY, 0, False, False)
  _PosiY += _etiqueta_pontuacao_Linha
  Etq_bDescricao(pDescricao, _PosiX, _PosiY, 0, False, False)

  Finaliza_Impressao(True)

  PrintDatedAddress = True

 End Function

 ''' <summary>
 ''' Lays out small cells three per row, at X 30, 170 and 310. After every third cell it prints,
 ''' closes and reconnects. pPular leading cells stay blank. When the hashtable gives a positive
 ''' total under a cached key, that total replaces pQuantidade as the number of filled cells.
 ''' </summary>
 Public Function PrintTableRows(pCodigo As Integer, pTexto As String, pQuantidade As Integer, pPular As Integer, pLinhas As Hashtable) As Boolean

  Dim PosiY, PosiX, Contador, Indice As Int32

  PrintTableRows = False

  If Not Conecta_Driver() Then Exit Function

  ' The skip count is limited to 0..2, less than one row. Anything outside that range becomes 0.
  If pPular > 2 OrElse pPular < 0 Then pPular = 0

  If pQuantidade <= 0 Then pQuantidade = 1

  PosiY = 18
  PosiX = 30

  _etiqueta_pontuacao_Fonte = FontSize.Grande
  Atualiza_Pontuacao()

  ' A missing table gives 0. A missing or non-numeric total also gives 0 through Val.
  Dim Total As Int32 = CInt(If(pLinhas Is Nothing, 0, Val(Trim(CStr(pLinhas(StringResources.GetCachedString(1277011557)))))))

  Indice = 0

  If Total > 0 Then pQuantidade = 0

  ' Example: pPular 1 and pQuantidade 4 give 5 cells. The first is blank, cell 3 prints row one,
  ' and cells 4 and 5 are printed by the final call.
  For Contador = 1 To pQuantidade + pPular + Total

   If Contador > pPular Then

    Etq_bDescricao(CStr(pCodigo), PosiX, PosiY, 0, False, False)

    If pLinhas IsNot Nothing Then

     ' Row texts are read by integer keys 0, 1, 2 and so on, one per filled cell. A missing or
     ' blank entry prints only the code.
     If Not String.IsNullOrWhiteSpace(CStr(pLinhas(Indice))) Then
      PosiY += _etiqueta_pontuacao_Linha
      Etq_bDescricao(Trim(CStr(pLinhas(Indice))), PosiX, PosiY, 0, False, False)
      ' The position is stepped back so the next cell in the row starts at the same Y.
      PosiY -= _etiqueta_pontuacao_Linha
     End If

     Indice += 1

    ElseIf Not String.IsNullOrWhiteSpace(pTexto) AndAlso pTexto <> StringResources.GetCachedString(1276648305) Then

     PosiY += _etiqueta_pontuacao_Linha
     Etq_bDescricao(pTexto, PosiX, PosiY, 0, False, False)
     PosiY -= _etiqueta_pontuacao_Linha

    End If

   End If

   If Contador Mod 3 = 0 Then

    Finaliza_Impressao(True)

    ' If reconnecting fails, the method returns False even though earlier rows have already
    ' printed.
    If Not Conecta_Driver() Then Exit Function

    PosiY = 18
    PosiX = 30

   Else

    PosiX += 140

   End If

  Next

  ' Prints only a partly filled last row. When the count divides by 3, the last row has already
  ' printed, so this only feeds and closes.
  Finaliza_Impressao((pQuantidade + pPular + Total) Mod 3 <> 0)

  PrintTableRows = True

 End Function

 ''' <summary>
 ''' The copy count is assigned directly and stays set for later labels. Sections are placed in a
 ''' column at X 75, or 118 when a graphic is shown. The step is the tagged 15 minus 4 between most
 ''' lines, and multi-line sections are split by a cached separator.
 ''' </summary>
 Public Function PrintFormattedLabel(pTitulo As String, pSubtitulo As String, pDescricao As String, pReferencia As String, pMedida As String, pUnidade As String, pCodigo_de_Barras As String, pComposicao As String, pInstrucoes As String, pCopias As Integer, pExibe_Grafico As Boolean) As Boolean

  _Copias = pCopias

  pTitulo = NORRARA.Formatacao.Tira_Acentos(NORRARA.Formatacao.Tira_Simbolos(pTitulo, False, False, True, String.Empty, False, False, True, False))
  pDescricao = NORRARA.Formatacao.Tira_Acentos(NORRARA.Formatacao.Tira_Simbolos(pDescricao, False, False, True, String.Empty, False, False, True, False))
  pReferencia = NORRARA.Formatacao.Tira_Acentos(NORRARA.Formatacao.Tira_Simbolos(pReferencia, False, False, True, String.Empty, False, False, True, False))
  pCodigo_de_Barras = NORRARA.Formatacao.Tira_Acentos(NORRARA.Formatacao.Tira_Simbolos(pCodigo_de_Barras, False, False, True, String.Empty, False, False, True, False))
  pUnidade = NORRARA.Formatacao.Tira_Acentos(NORRARA.Formatacao.Tira_Simbolos(pUnidade, False, False, True, String.Empty, False, False, True, False))
  pInstrucoes = NORRARA.Formatacao.Tira_Acentos(NORRARA.Formatacao.Tira_Simbolos(pInstrucoes, False, False, True, String.Empty, False, False, True, False))
  pComposicao = NORRARA.Formatacao.Tira_Acentos(NORRARA.Formatacao.Tira_Simbolos(pComposicao, False, False, True, String.Empty, False, False, True, False))

  _Is_Label_With_Tag = True

  Dim PosiY, PosiX, Indice As Int32
  Dim Linhas As Array

  PrintFormattedLabel = False

  If Not Conecta_Driver() Then Exit Function

  PosiY = 0
  PosiX = 15

  _etiqueta_pontuacao_Fonte = FontSize.Grande
  Atualiza_Pontuacao()

  ' The title sits at Y 0 + 15 − 10 = 5.
  PosiY = PosiY + _etiqueta_pontuacao_Linha - 10
  Etq_bDescricao(UCase(pTitulo) & StringResources.GetCachedString(1276485772) & pSubtitulo & StringResources.GetCachedString(1276485785), PosiX, PosiY, 0, False, False)

  If pExibe_Grafico Then

   Dim _Arquivo_Grafico As String = Busca_Arquivo_Grafico()

   If Trim(_Arquivo_Grafico) <> String.Empty Then
    PosiX = 30
    Etq_bGrafico(_Arquivo_Grafico, PosiX, PosiY + _etiqueta_pontuacao_Linha)
   Else
    ' A missing graphic file is treated as no graphic, so the barcode and text use the narrower X
    ' positions.
    pExibe_Grafico = False
   End If

  End If

  If Trim(pCodigo_de_Barras) <> String.Empty Then

   If pExibe_Grafico Then
    PosiX = 112
   Else
    PosiX = 56
   End If

   ' Barcode at Y 5 + 15 + 5 = 25, at X 112 with a graphic or 56 without, cut to 12 characters.
   Adiciona_Codigo_Barras(Trim(Left(pCodigo_de_Barras, 12)), PosiX, PosiY + _etiqueta_pontuacao_Linha + 5, 30, TextAlignment.Direita, True, 1, RotationMode.Dupla)

   If pExibe_Grafico Then
    PosiX = 118
   Else
    PosiX = 75
   End If

  Else

   PosiX = 75

  End If

  PosiY += 5

  If Trim(pComposicao) <> String.Empty Then

   Linhas = Split(StringResources.GetCachedString(1276485875) & pComposicao, StringResources.GetCachedString(1276644135))

   ' The segments are placed in reverse, last segment first, each 11 dots lower. The prefixed
   ' first segment is drawn last in Normal size. Only the size field changes, so the step stays
   ' 15. With two segments and Y at 10, they fall at 21 and 32.
   For Indice = UBound(Linhas) To 0 Step -1

    PosiY = PosiY + _etiqueta_pontuacao_Linha - 4

    If Indice = 0 Then
     _etiqueta_pontuacao_Fonte = FontSize.Normal
    Else
     _etiqueta_pontuacao_Fonte = FontSize.Grande
    End If

    Etq_bDescricao(Trim(CStr(Linhas(Indice))), PosiX, PosiY, 0, False, False)

   Next

   PosiY += 1
   ' The rule is drawn 2 dots left of the text column, 12 dots below the last composition line.
   Adiciona_Linha(PosiX - 2, PosiY + _etiqueta_pontuacao_Linha - 3, 300)
   PosiY += 1

  End If

  _etiqueta_pontuacao_Fonte = FontSize.Grande

  If Trim(pInstrucoes) <> String.Empty Then

   Linhas = Split(StringResources.GetCachedString(1276485830) & pInstrucoes, StringResources.GetCachedString(1276644135))

   For Indice = UBound(Linhas) To 0 Step -1
    PosiY = PosiY + _etiqueta_pontuacao_Linha - 4
    Etq_bDescricao(Trim(CStr(Linhas(Indice))), PosiX, PosiY, 0, False, False)
   Next

  End If

  PosiY = PosiY + _etiqueta_pontuacao_Linha - 4
  Etq_bDescricao(StringResources.GetCachedString(1276485843) & pMedida & StringResources.GetCachedString(1276485855) & pUnidade, PosiX, PosiY, 0, False, False)
  PosiY = PosiY + _etiqueta_pontuacao_Linha - 4
  Etq_bDescricao(pReferencia, PosiX, PosiY, 0, False, False)

  ' Descriptions of 35 characters or fewer get the ExtraGrande size, converted to 38, and the
  ' field goes back to Grande. Both branches print in italic.
  If Len(pDescricao) <= 35 Then
   _etiqueta_pontuacao_Fonte = FontSize.ExtraGrande
   PosiY += _etiqueta_pontuacao_Linha
   Etq_bDescricao(pDescricao, PosiX, PosiY, 0, True, False)
   _etiqueta_pontuacao_Fonte = FontSize.Grande
  Else
   PosiY += _etiqueta_pontuacao_Linha
   Etq_bDescricao(pDescricao, PosiX, PosiY, 0, True, False)
  End If

  Finaliza_Impressao(True)

  PrintFormattedLabel = True

 End Function

#End Region

#Region " Numeros"

 ''' <summary>
 ''' Tamanho da Fonte
 ''' </summary>
 ''' <param name="pFonte_Tamanho"></param>
 ''' <returns></returns>
 ''' <remarks></remarks>
 Private Function Conversao_Tamanho(pFonte_Tamanho As FontSize) As Int32

  ' The switch reads the instance field, not the parameter. The parameter only counts for sizes
  ' other than Grande and ExtraGrande, where it is multiplied by 10.
  Select Case _etiqueta_pontuacao_Fonte

   Case Is = FontSize.Grande

    Return 25

   Case Is = FontSize.ExtraGrande

    Return 38

   Case Else

    Return CInt(pFonte_Tamanho) * 10

  End Select

 End Function
 ''' <summary>
 ''' Definindo a altura para dar quebra
 ''' </summary>
 Private Sub Atualiza_Pontuacao()

  ' The tagged table has a step for each size, from 10 for Pequeno to 25 for MuitoGrande, and 16
  ' for anything unlisted. The untagged table gives 15 for Normal, 10 for Pequeno and 20 for
  ' everything else.
  If _Is_Label_With_Tag Then

   Select Case _etiqueta_pontuacao_Fonte

    Case FontSize.MuitoGrande

     _etiqueta_pontuacao_Linha = 25

    Case FontSize.UltraGrande

     _etiqueta_pontuacao_Linha = 22

    Case FontSize.ExtraGrande

     _etiqueta_pontuacao_Linha = 18

    Case FontSize.Grande

     _etiqueta_pontuacao_Linha = 15

    Case FontSize.Normal

     _etiqueta_pontuacao_Linha = 13

    Case FontSize.Pequeno

     _etiqueta_pontuacao_Linha = 10

    Case Else

     _etiqueta_pontuacao_Linha = 16

   End Select

   Exit Sub

  End If

  Select Case _etiqueta_pontuacao_Fonte

   Case FontSize.Grande

    _etiqueta_pontuacao_Linha = 20

   Case FontSize.Normal

    _etiqueta_pontuacao_Linha = 15

   Case FontSize.Pequeno

    _etiqueta_pontuacao_Linha = 10

   Case Else

    _etiqueta_pontuacao_Linha = 20

  End Select

 End Sub

#End Region

End Class
