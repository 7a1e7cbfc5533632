/*
 * Serializer for one type, working with ProtoReader and ProtoWriter along two parallel paths. Read
 * and Write act on live objects, while the emit members take a CodeContext and CodeEmitter. The
 * constructor receives the model, the target type, field numbers, per-field serializers, callback
 * methods and construction options. Every instance field is readonly, so that setup is fixed once
 * the constructor returns.
 */
using System;
using System.Reflection;
using ProtoBuf;
using ProtoBuf.Meta;

internal sealed class CallbackSerializer : IInstanceFactory, IValueSerializer
{
	private readonly MethodInfo[] baseCtorCallbacks;

	private readonly CallbackSet callbacks;

	private readonly Type forType;

	private readonly MethodInfo factory;

	private readonly int[] fieldNumbers;

	private readonly Type constructType;

	private readonly bool isRootType;

	/// <summary>
	/// Set once by the static constructor, so the IExtensible type lookup is shared by all
	/// instances and never repeated.
	/// </summary>
	private static readonly Type extensibleType;

	private readonly bool useConstructor;

	private readonly bool isExtensible;

	private readonly IValueSerializer[] serializers;

	private readonly bool hasConstructor;

	public CallbackSerializer(TypeModel model, Type forType, int[] fieldNumbers, IValueSerializer[] serializers, MethodInfo[] baseCtorCallbacks, bool isRootType, bool useConstructor, CallbackSet callbacks, Type constructType, MethodInfo factory)
	{
	}

	public void InvokeCallback(object value, TypeModel.CallbackType callbackType, SerializationContext context)
	{
	}

	private object CreateInstance(ProtoReader source, bool includeLocalCallback)
	{
		return null;
	}

	private void EmitCallbackIfNeeded(CodeContext context, CodeEmitter emitter, TypeModel.CallbackType callbackType)
	{
	}

	private void EmitCreateIfNull(CodeContext context, CodeEmitter emitter)
	{
	}

	private static void EmitInvokeCallback(CodeContext context, MethodInfo method, bool copyValue, Type constructType, Type type)
	{
	}

	private IValueSerializer GetMoreSpecificSerializer(object value)
	{
		return default(IValueSerializer);
	}

	/// <summary>
	/// Returns true for every callbackType.
	/// </summary>
	public bool HasCallbacks(TypeModel.CallbackType callbackType)
	{
		return true;
	}

	private object InvokeMethod(MethodInfo method, object obj, SerializationContext context)
	{
		return null;
	}

	/// <summary>
	/// This is an explicit interface implementation, so it can be called only through an
	/// IValueSerializer reference, not on a CallbackSerializer variable.
	/// </summary>
	void IValueSerializer.EmitWrite(CodeContext context, CodeEmitter emitter)
	{
	}

	void IValueSerializer.EmitRead(CodeContext context, CodeEmitter emitter)
	{
	}

	/// <summary>
	/// This is an explicit implementation, so it can be reached only through an IInstanceFactory
	/// reference.
	/// </summary>
	bool IInstanceFactory.CanCreateInstance()
	{
		return true;
	}

	object IInstanceFactory.CreateInstance(ProtoReader source)
	{
		return null;
	}

	void IInstanceFactory.EmitCreateInstance(CodeContext context, CodeEmitter emitter, TypeModel.CallbackType callbackType)
	{
	}

	void IInstanceFactory.EmitLoadInstance(CodeContext context)
	{
	}

	public object Read(object value, ProtoReader source)
	{
		return null;
	}

	public void Write(object value, ProtoWriter dest)
	{
	}

	private void WriteFieldHandler(CodeContext context, Type expected, CodeEmitter emitter, EmitterLocal loc, EmitterLocal fieldNumber, IValueSerializer serializer)
	{
	}

	private bool HasInheritance()
	{
		return true;
	}

	public Type GetExpectedType()
	{
		return default(Type);
	}

	bool IValueSerializer.RequiresOldValue()
	{
		return true;
	}

	bool IValueSerializer.ReturnsValue()
	{
		return true;
	}

	static CallbackSerializer()
	{
		extensibleType = typeof(IExtensible);
	}
}
