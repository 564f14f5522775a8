' Wraps the lifecycle of a PrivateFontCollection in shared helpers: create it, add font files from
' disk, build a point-sized Font from one of its families, and dispose it when done. Each helper
' catches exceptions and returns Nothing or False instead.
Imports System.Drawing.Text

Public Class C_FontUtil
	''' <summary>
	''' 外部フォントファイルのロード
	''' </summary>
	''' <returns>PrivateFontCollection</returns>
	Public Shared Function LoadFont(pfc As PrivateFontCollection, pathlist As ArrayList) As PrivateFontCollection
		Try
			' The first file that fails stops the loop and makes the method return Nothing, but
			' files added before it stay in pfc.
			For Each path As String In pathlist
				pfc.AddFontFile(path)
			Next
			Return pfc

		Catch ex As Exception
			Return Nothing
		End Try
	End Function

	''' <summary>
	''' フォント作成
	''' </summary>
	''' <param name="ff">ロードされたFontCollectionのFontFamily</param>
	''' <param name="sz">サイズ(ポイント)</param>
	''' <param name="fstyle">FontStyle</param>
	''' <returns>作成されたフォント</returns>
	Public Shared Function GetFont(ff As FontFamily, sz As Single, fstyle As FontStyle) As Font
		Try
			Return New Font(ff, sz, fstyle, GraphicsUnit.Point)
		Catch ex As Exception
			Return Nothing
		End Try
	End Function

	''' <summary>
	''' フォントコレクション作成
	''' </summary>
	''' <returns>Nothing:失敗</returns>
	Public Shared Function CreateFontCollection() As PrivateFontCollection
		Try
			Return New PrivateFontCollection
		Catch ex As Exception
			Return Nothing
		End Try
	End Function

	''' <summary>
	''' フォントコレクション開放
	''' </summary>
	Public Shared Function FreeFontCollection(pfc As PrivateFontCollection) As Boolean
		Try
			pfc.Dispose()
			Return True
		Catch ex As Exception
			Return False
		End Try
	End Function
End Class
