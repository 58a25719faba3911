Imports System.IO
Imports System.Data

Public Class Sistema

    ''' <summary>
    ''' Returns True whatever connection string it gets, and sistema ignores the result.
    ''' </summary>
    Private Function bExisteTabela(ByVal sConnection As String) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Records this run's version for application iNumeroAplicacao in isi_sistema. The first
    ''' run inserts a row. A newer version overwrites versaoEXE and an older one warns the user.
    ''' Always returns True.
    ''' </summary>
    Public Function sistema(ByVal iNumeroAplicacao As Integer, ByVal sVersao As String, ByVal sLigacaobd As String) As Boolean
        Dim sSql As String = String.Empty

        bExisteTabela(sLigacaobd)
        sVersao = FormataVersao(sVersao)
        ' The same query is passed to DataTable_Set later, so its column list defines the columns
        ' written back.
        sSql = "SELECT Numero, VersaoCatalogo, versaoEXE FROM isi_sistema WHERE  (Numero = " & iNumeroAplicacao & ")"


        Dim dtEmpresa As DataTable
        Dim acesso As New lanleLix.AcessoDados()

        acesso.ConectionString = sLigacaobd
        dtEmpresa = acesso.DataTable_Get(sSql)
        ' No row exists for this application yet: the new row uses the queried table's columns,
        ' and VersaoCatalogo starts at 0.
        If dtEmpresa.Rows.Count = 0 Then
            Dim drNova As DataRow
            drNova = dtEmpresa.NewRow
            drNova("Numero") = iNumeroAplicacao
            drNova("VersaoCatalogo") = 0
            drNova("versaoEXE") = sVersao
            dtEmpresa.Rows.Add(drNova)
            acesso.DataTable_Set(dtEmpresa, sSql)

        Else
            ' Equal versions match neither branch, so nothing is written and no warning appears.
            If sVersao > FormataVersao(dtEmpresa.Rows(0)("versaoEXE").ToString()) Then
                dtEmpresa.Rows(0)("versaoEXE") = sVersao
                acesso.DataTable_Set(dtEmpresa, sSql)
            ElseIf FormataVersao(dtEmpresa.Rows(0)("versaoEXE").ToString()) > sVersao Then
                MsgBox("A sua versão está desactualizada." & vbCrLf & _
                       "Deve fazer o upgrade para a versão " & FormataVersao(dtEmpresa.Rows(0)("versaoEXE").ToString()), MsgBoxStyle.Exclamation, "Atenção")


            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Needs at least four dot-separated parts, or indexing Str throws; extra parts are dropped and
    ''' non-numeric parts become 0 through Val.
    ''' </summary>
    Private Function FormataVersao(ByVal sVersao As String) As String
        Dim Str() As String
        Dim ret As String

        If Trim(sVersao) = "" Then
            Return ""
        Else
            Str = Split(sVersao, ".")

            ret = Str(0) & "." & _
                    Format(Val(Str(1)), "00") & "." & _
                    Format(Val(Str(2)), "000") & "." & _
                    Format(Val(Str(3)), "0000")
            Return ret
        End If


    End Function

    ''' <summary>
    ''' Returns the parent of the all-users desktop folder, or "" on any exception.
    ''' </summary>
    Public Function GetPublicFolder() As String
        Try
            ' A desktop path such as C:\Users\Public\Desktop yields C:\Users\Public.
            Return IO.Path.GetDirectoryName(System.Environment.GetFolderPath(Environment.SpecialFolder.CommonDesktopDirectory))
        Catch ex As Exception
            Return ""
        End Try

    End Function


End Class
