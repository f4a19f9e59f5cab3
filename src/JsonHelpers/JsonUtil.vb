Imports System.Security.Cryptography
Imports Newtonsoft.Json
Imports System.IO

Namespace JsonHelpers
''' <summary>
''' Json 转换类
''' </summary>
''' <remarks></remarks>
Friend Class JsonUtil


    ''' <summary>
    ''' 将对象转换为Json字符串
    ''' </summary>
    ''' <param name="Obj">对象</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Shared Function ToJson(ByVal Obj As Object) As String
        ' Uses default serializer settings, so the text has no indentation.
        Return JsonConvert.SerializeObject(Obj)
    End Function

    ''' <summary>
    ''' 将Json字符串转换为对象
    ''' </summary>
    ''' <param name="Json">json字符串</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Shared Function FromJson(Of T As Class)(ByVal Json As Object) As T
        Dim serializer As New JsonSerializer()
        Dim sr As New StringReader(CStr(Json))
        Dim obj As Object = serializer.Deserialize(New JsonTextReader(sr), GetType(T))
        ' If the JSON is the literal null or the result is not a T, TryCast gives Nothing rather
        ' than raising an error. Malformed JSON still throws.
        Dim result As T = TryCast(obj, T)
        Return result
    End Function

    ''' <summary>
    ''' 将Json字符串转换为泛型类
    ''' </summary>
    ''' <typeparam name="T"></typeparam>
    ''' <param name="Json">Json字符串</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Shared Function FromJsonList(Of T As Class)(ByVal Json As Object) As List(Of T)
        Dim serializer As New JsonSerializer()
        Dim sr As New StringReader(CStr(Json))
        Dim obj As Object = serializer.Deserialize(New JsonTextReader(sr), GetType(List(Of T)))
        Dim result As List(Of T) = TryCast(obj, List(Of T))
        Return result
    End Function

    ''' <summary>
    ''' Json序列化-匿名 eg:Dim tempList = JsonUtil.DeserializeAnonymous(json, New Object() With {.code = "", .result = "Model.UserInfo()", .msg = ""})
    ''' </summary>
    ''' <typeparam name="T"></typeparam>
    ''' <param name="json">Json字符串</param>
    ''' <param name="type">匿名类型，可由Object()生成结构作为标准结构转换</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Shared Function DeserializeAnonymous(Of T)(ByVal json As Object, ByVal type As T) As T
        ' The second argument only supplies the shape; its values are not read, and a new instance
        ' of the same anonymous type is returned.
        Dim result As T = JsonConvert.DeserializeAnonymousType(CStr(json), type)
        Return result
    End Function

End Class
End Namespace
