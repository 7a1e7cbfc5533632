/*
 * Value serializer for float, working with ProtoReader and ProtoWriter. Its static expected type
 * is set once to typeof(float) by the static constructor.
 */
using System;
using ProtoBuf;
using ProtoBuf.Meta;

internal sealed class SingleSerializer : IValueSerializer
{
	private static readonly Type expectedType;

	public SingleSerializer(TypeModel model)
	{
	}

	/// <summary>
	/// This is an explicit implementation, so it can be reached only through an IValueSerializer
	/// reference.
	/// </summary>
	void IValueSerializer.EmitWrite(CodeContext context, CodeEmitter emitter)
	{
	}

	void IValueSerializer.EmitRead(CodeContext context, CodeEmitter emitter)
	{
	}

	public object Read(object value, ProtoReader source)
	{
		return null;
	}

	public void Write(object value, ProtoWriter dest)
	{
	}

	public Type GetExpectedType()
	{
		return null;
	}

	bool IValueSerializer.RequiresOldValue()
	{
		return true;
	}

	bool IValueSerializer.ReturnsValue()
	{
		return true;
	}

	static SingleSerializer()
	{
		expectedType = typeof(float);
	}
}
