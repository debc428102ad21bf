'****************************************************************************
'* 代替部品：GrapeCity ElTabelle（MultiRowSheet 表コントロール）の代わり
'* 本物は入手できないため、デザイナーが設定するメンバーだけを持つ。
'* 画面では非表示で、データもコードから使われない。
'****************************************************************************
Imports System.ComponentModel
Imports System.Globalization

Namespace GrapeCity.Win.ElTabelle

  '**** テンプレート（resx の文字列から作る） ****
  <TypeConverter(GetType(TemplateDataConverter))>
  Public Class TemplateData
    Public Text As String = ""
  End Class

  Public Class TemplateDataConverter
    Inherits TypeConverter
    Public Overrides Function CanConvertFrom(ByVal context As ITypeDescriptorContext, ByVal sourceType As Type) As Boolean
      Return sourceType Is GetType(String) OrElse MyBase.CanConvertFrom(context, sourceType)
    End Function
    Public Overrides Function ConvertFrom(ByVal context As ITypeDescriptorContext, ByVal culture As CultureInfo, ByVal value As Object) As Object
      If TypeOf value Is String Then Return New TemplateData With {.Text = CStr(value)}
      Return MyBase.ConvertFrom(context, culture, value)
    End Function
  End Class

  '**** 表コントロール ****
  Public Class MultiRowSheet
    Inherits Control
    Implements ISupportInitialize
    ''' <summary>
    ''' Paints only its background and holds no cells, unlike ElTabelle's MultiRowSheet, which shows
    ''' a multi-row grid.
    ''' </summary>
    Public Data As TemplateData
    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub
    Public Sub EndInit() Implements ISupportInitialize.EndInit
    End Sub
  End Class

End Namespace
