// Stand-in for the parameter interface (IModuleConfig) of the host's media components: each
// stand-in filter has a table of parameters with their defaults and, for list parameters, the
// values with their meanings. See Host.cs.
using System;
using System.Collections.Generic;

namespace QuartzTypeLib
{
	/// <summary>Receives the notifications of a parameter table.</summary>
	public interface IModuleCallback
	{
		/// <summary>A parameter changed.</summary>
		void OnModuleNotify(Guid paramId);
	}

	/// <summary>One parameter: its default, its value and, for a list parameter, its values and meanings.</summary>
	public sealed class Param
	{
		/// <summary>The default value; its type is the parameter's type.</summary>
		public object Default;
		/// <summary>The current value.</summary>
		public object Value;
		/// <summary>The values of a list parameter, or null.</summary>
		public object[] Values;
		/// <summary>The meanings of the values of a list parameter.</summary>
		public string[] Meanings;
		/// <summary>For a preset: per value, the parameters it sets and their values.</summary>
		public Dictionary<Guid, object>[] Governs;
	}

	/// <summary>The parameter table of a filter.</summary>
	public sealed class ParamTable : HostObject
	{
		/// <summary>The licence activation parameter. Its set is always refused: there is no licence here.</summary>
		public static readonly Guid Activation = new Guid("12DEE957-41F1-4c0c-A132-59770FDE1CA7");
		/// <summary>S_OK.</summary>
		public const int S_OK = 0;
		/// <summary>E_INVALIDARG: no such parameter, or a value it does not take.</summary>
		public const int E_INVALIDARG = unchecked((int) 0x80070057);
		/// <summary>E_ACCESSDENIED: the activation was refused.</summary>
		public const int E_ACCESSDENIED = unchecked((int) 0x80070005);

		/// <summary>The parameters by id.</summary>
		private readonly Dictionary<Guid, Param> table = new Dictionary<Guid, Param>();
		/// <summary>Parameters set since the last commit.</summary>
		private readonly List<Guid> changed = new List<Guid>();
		/// <summary>Registered listeners.</summary>
		private readonly List<IModuleCallback> listeners = new List<IModuleCallback>();

		/// <summary>Adds a parameter; a list parameter names its meanings, valued 0, 1, 2, ... in order.</summary>
		public ParamTable Add(Guid id, object defaultValue, params string[] meanings)
		{
			Param p = new Param {Default = defaultValue, Value = defaultValue};
			if(meanings.Length > 0)
			{
				p.Meanings = meanings;
				p.Values = new object[meanings.Length];
				for(int i = 0; i < meanings.Length; ++i)
				{
					p.Values[i] = Convert.ChangeType(i, defaultValue.GetType());
				}
			}
			table[id] = p;
			return this;
		}

		/// <summary>Makes a list parameter a preset: value i sets the parameters of governs[i].</summary>
		public ParamTable Preset(Guid id, params Dictionary<Guid, object>[] governs)
		{
			table[id].Governs = governs;
			return this;
		}

		/// <summary>The parameter, or null.</summary>
		public Param Find(Guid id)
		{
			Param p;
			return table.TryGetValue(id, out p) ? p : null;
		}

		/// <summary>Sets a value, in the parameter's type; a list parameter takes only its values.</summary>
		public int SetValue(Guid id, object value)
		{
			if(id == Activation)
			{
				return E_ACCESSDENIED;
			}
			Param p = Find(id);
			if(p == null || value == null)
			{
				return E_INVALIDARG;
			}
			object v;
			try
			{
				v = Convert.ChangeType(value, p.Default.GetType());
			}
			catch(Exception)
			{
				return E_INVALIDARG;
			}
			if(p.Values != null && Array.IndexOf(p.Values, v) < 0)
			{
				return E_INVALIDARG;
			}
			p.Value = v;
			changed.Add(id);
			return S_OK;
		}

		/// <summary>Sets a value the filter itself keeps (no check, no commit needed).</summary>
		public void Set(Guid id, object value)
		{
			Find(id).Value = value;
		}

		/// <summary>The value, or null for an unknown parameter.</summary>
		public object Get(Guid id)
		{
			Param p = Find(id);
			return p == null ? null : p.Value;
		}

		/// <summary>Applies what was set: a preset sets the parameters it governs; listeners hear each change.</summary>
		public int CommitChanges()
		{
			List<Guid> ids = new List<Guid>(changed);
			changed.Clear();
			foreach(Guid id in ids)
			{
				Param p = table[id];
				if(p.Governs != null)
				{
					foreach(KeyValuePair<Guid, object> kv in p.Governs[Array.IndexOf(p.Values, p.Value)])
					{
						table[kv.Key].Value = kv.Value;
					}
				}
				Notify(id);
			}
			return S_OK;
		}

		/// <summary>Restores every parameter's default.</summary>
		public int SetDefaults()
		{
			foreach(Param p in table.Values)
			{
				p.Value = p.Default;
			}
			return S_OK;
		}

		/// <summary>The ids of the parameters.</summary>
		public ICollection<Guid> Ids
		{
			get { return table.Keys; }
		}

		/// <summary>Adds a listener.</summary>
		public int Register(IModuleCallback callback)
		{
			lock(listeners)
			{
				if(!listeners.Contains(callback))
				{
					listeners.Add(callback);
				}
			}
			return S_OK;
		}

		/// <summary>Removes a listener.</summary>
		public int Unregister(IModuleCallback callback)
		{
			lock(listeners)
			{
				listeners.Remove(callback);
			}
			return S_OK;
		}

		/// <summary>Tells every listener that a parameter changed.</summary>
		public void Notify(Guid id)
		{
			IModuleCallback[] now;
			lock(listeners)
			{
				now = listeners.ToArray();
			}
			foreach(IModuleCallback cb in now)
			{
				cb.OnModuleNotify(id);
			}
		}
	}
}
