/*
 * Abstract view over an attribute: subclasses answer keyed lookups through TryGetValue and report
 * the underlying value and its type. A nested sealed subclass wraps one Attribute held in a
 * readonly field. Static entry points take a TypeModel plus an assembly, or a member or type with
 * an inherit flag, and return arrays of these maps.
 */
using System;
using System.Reflection;
using ProtoBuf.Meta;

internal abstract class AttributeMap
{
	private sealed class AttributeWrapper : AttributeMap
	{
		private readonly Attribute attribute;

		public AttributeWrapper(Attribute attribute)
		{
		}

		public override bool TryGetValue(string key, bool publicOnly, out object value)
		{
			value = default(object);
			return default(bool);
		}

		public override Type GetValueType()
		{
			return null;
		}

		public override object GetValue()
		{
			return null;
		}
	}

	public abstract bool TryGetValue(string key, bool publicOnly, out object value);

	public abstract Type GetValueType();

	public abstract object GetValue();

	protected AttributeMap()
	{
	}

	public static AttributeMap[] FromAssembly(TypeModel model, Assembly assembly)
	{
		return default(AttributeMap[]);
	}

	public static AttributeMap[] FromMember(TypeModel model, MemberInfo member, bool inherit)
	{
		return default(AttributeMap[]);
	}

	public static AttributeMap[] FromType(TypeModel model, Type type, bool inherit)
	{
		return default(AttributeMap[]);
	}

	public bool TryGet(string key, out object value)
	{
		value = default(object);
		return default(bool);
	}
}
