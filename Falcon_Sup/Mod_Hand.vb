Imports System.Globalization

''' <summary>
''' Key filters for the KeyPress of text boxes: a key they refuse never reaches the box.
''' </summary>
Public Module Mod_Hand
    ''' <summary>
    ''' Lets digits and control keys (such as Backspace) through; any other key becomes
    ''' pSubstituta, and Chr(0) is dropped.
    ''' </summary>
    Public Sub Integer_Only(ByRef pTecla As Char, pSubstituta As Char)
        If (Not Char.IsDigit(pTecla) AndAlso Not Char.IsControl(pTecla)) Then pTecla = pSubstituta
    End Sub

    ''' <summary>
    ''' Lets digits and one decimal separator of the culture through, as long as the text keeps at
    ''' most pInteiros digits before the separator and pDecimais after it.
    ''' </summary>
    Public Sub Decimal_Only(pCaixa As TextBox, e As KeyPressEventArgs, pInteiros As Integer, pDecimais As Integer)
        Dim lstrSeparador As String = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator

        If (Char.IsControl(e.KeyChar)) Then Exit Sub

        Dim lstrPartes As String() = Split(pCaixa.Text.Remove(pCaixa.SelectionStart, pCaixa.SelectionLength).Insert(pCaixa.SelectionStart, e.KeyChar), lstrSeparador)
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or e.KeyChar = lstrSeparador) OrElse lstrPartes.Length > 2 OrElse
                    lstrPartes(0).Length > pInteiros OrElse (lstrPartes.Length = 2 AndAlso lstrPartes(1).Length > pDecimais)
    End Sub
End Module
