' Declares protobuf-net message contracts: SessionDataModel carries one nested
' SessionDataInfoModel as field 2, which holds integer, long and string fields.
Imports ProtoBuf

Namespace quameVik
<ProtoContract> _
Public Class SessionDataModel
    <ProtoMember(2)> Public SDIM As SessionDataInfoModel
End Class
<ProtoContract> _
Public Class SessionDataInfoModel
    ''' <summary>
    ''' ProtoMember numbers are the wire tags, so renumbering a member stops previously serialized
    ''' data from reading back into it.
    ''' </summary>
    <ProtoMember(2)> Public intId As Int32
    <ProtoMember(5)> Public intDsc As Int32
    <ProtoMember(7)> Public longDate As Long
    <ProtoMember(8)> Public strWXID As String
    <ProtoMember(9)> Public strWXAccount As String
    <ProtoMember(10)> Public strNickName As String
    <ProtoMember(11)> Public strContent As String
End Class
End Namespace
