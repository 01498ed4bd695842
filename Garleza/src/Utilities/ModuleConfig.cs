using System;
using System.Collections;
using Garleza.Helpers;
using QuartzTypeLib;

namespace Garleza.Utilities
{
	/// <summary>
	/// Handles the notification that a parameter of a module changed.
	/// </summary>
	/// <param name="paramId">ID of the parameter</param>
	public delegate void ModuleNotifyEventHandler(Guid paramId);

	/// <summary>
	/// ModuleConfig gets and sets the parameters of a filter.
	/// </summary>
	public class ModuleConfig
	{
		/// <summary>
		/// Raw COM pointer to the parameter interface.
		/// </summary>
		unsafe private IModuleConfig* m_pConfig;

		/// <summary>
		/// Wraps a parameter interface, taking over its reference.
		/// </summary>
		unsafe internal ModuleConfig(IModuleConfig* pConfig)
		{
			m_pConfig = pConfig;
		}

		/// <summary>
		/// Releases the interface.
		/// </summary>
		unsafe ~ModuleConfig()
		{
			if(m_pConfig != null)
			{
				m_pConfig->Release();
				m_pConfig = null;
			}
		}

		/// <summary>
		/// Call the Finalizer from the function rather than wait for the GC to handle it.
		/// </summary>
		public void Dispose()
		{
			// Tell the Garbage Collector not to call the Finalizer
			System.GC.SuppressFinalize(this);
			// Execute the Code for the Finalizer directly
			FinalizerRunner.Run(this);
		}

		/// <summary>
		/// Sets the value of a parameter; CommitChanges applies it.
		/// </summary>
		/// <returns>HRESULT: 0 on success, negative on failure</returns>
		unsafe public int SetParamValue(ref Guid paramId, object value)
		{
			return m_pConfig->SetValue(ref paramId, value);
		}

		/// <summary>
		/// Gets the value of a parameter.
		/// </summary>
		/// <param name="paramId">ID of the parameter</param>
		/// <param name="reserved">Not used</param>
		/// <returns>The value, or null for an unknown parameter</returns>
		unsafe public object GetParamValue(ref Guid paramId, object reserved)
		{
			object value;
			m_pConfig->GetValue(ref paramId, out value);
			return value;
		}

		/// <summary>
		/// Applies the values set since the last commit.
		/// </summary>
		unsafe public void CommitChanges()
		{
			m_pConfig->CommitChanges();
		}

		/// <summary>
		/// Restores the default values of all parameters.
		/// </summary>
		unsafe public void SetDefState()
		{
			m_pConfig->SetDefState();
		}

		/// <summary>
		/// Gets the configuration of one parameter.
		/// </summary>
		unsafe public ParamConfig GetParamConfig(Guid paramId)
		{
			m_pConfig->AddRef();
			return new ParamConfig(m_pConfig, paramId);
		}

		/// <summary>
		/// Registers a listener for the module's notifications.
		/// </summary>
		unsafe public void RegisterForNotifies(ModuleCallbackNotify callback)
		{
			m_pConfig->RegisterForNotifies(callback);
		}

		/// <summary>
		/// Unregisters a listener.
		/// </summary>
		unsafe public void UnRegisterFromNotifies(ModuleCallbackNotify callback)
		{
			m_pConfig->UnregisterFromNotifies(callback);
		}
	}

	/// <summary>
	/// ParamConfig gets and sets one parameter of a module, and gives the values and meanings of
	/// a list parameter.
	/// </summary>
	public class ParamConfig
	{
		/// <summary>
		/// Raw COM pointer to the module's parameter interface.
		/// </summary>
		unsafe private IModuleConfig* m_pConfig;
		/// <summary>
		/// ID of the parameter.
		/// </summary>
		private Guid paramId;

		/// <summary>
		/// Wraps one parameter of a module, taking over the interface's reference.
		/// </summary>
		unsafe internal ParamConfig(IModuleConfig* pConfig, Guid id)
		{
			m_pConfig = pConfig;
			paramId = id;
		}

		/// <summary>
		/// Releases the interface.
		/// </summary>
		unsafe ~ParamConfig()
		{
			if(m_pConfig != null)
			{
				m_pConfig->Release();
				m_pConfig = null;
			}
		}

		/// <summary>
		/// Call the Finalizer from the function rather than wait for the GC to handle it.
		/// </summary>
		public void Dispose()
		{
			// Tell the Garbage Collector not to call the Finalizer
			System.GC.SuppressFinalize(this);
			// Execute the Code for the Finalizer directly
			FinalizerRunner.Run(this);
		}

		/// <summary>
		/// Gets the value of the parameter.
		/// </summary>
		unsafe public object Value
		{
			get
			{
				object value;
				m_pConfig->GetValue(ref paramId, out value);
				return value;
			}
		}

		/// <summary>
		/// Sets the value of the parameter.
		/// </summary>
		/// <param name="value">New value</param>
		/// <param name="commit">Whether to apply it at once</param>
		/// <returns>HRESULT: 0 on success, negative on failure</returns>
		unsafe public int SetValue(object value, bool commit)
		{
			int hr = m_pConfig->SetValue(ref paramId, value);
			if(hr >= 0 && commit)
			{
				hr = m_pConfig->CommitChanges();
			}
			return hr;
		}

		/// <summary>
		/// Gets the values of a list parameter in their order; empty for other parameters.
		/// </summary>
		unsafe public ArrayList GetValueList()
		{
			object[] values = m_pConfig->GetValues(ref paramId);
			return values == null ? new ArrayList() : new ArrayList(values);
		}

		/// <summary>
		/// Gets the meaning of a value of a list parameter, or null.
		/// </summary>
		unsafe public string ValueToMeaning(object value)
		{
			return m_pConfig->GetMeaning(ref paramId, value);
		}

		/// <summary>
		/// Gets the value of a meaning of a list parameter, or null where no value has it.
		/// </summary>
		public object MeaningToValue(string meaning)
		{
			foreach(object value in GetValueList())
			{
				if(ValueToMeaning(value) == meaning)
				{
					return value;
				}
			}
			return null;
		}
	}

	/// <summary>
	/// ModuleCallbackNotify receives the notifications of the modules it is registered with.
	/// </summary>
	public class ModuleCallbackNotify : IModuleCallback
	{
		/// <summary>
		/// Raised when a parameter of a module changed.
		/// </summary>
		public event ModuleNotifyEventHandler ModuleNotify;

		/// <summary>
		/// Creates a listener; register it with ModuleConfig.RegisterForNotifies.
		/// </summary>
		public ModuleCallbackNotify()
		{
		}

		/// <summary>
		/// Passes a module's notification on to the handlers.
		/// </summary>
		void IModuleCallback.OnModuleNotify(Guid paramId)
		{
			ModuleNotifyEventHandler handler = ModuleNotify;
			if(handler != null)
			{
				handler(paramId);
			}
		}

		/// <summary>
		/// Drops the handlers.
		/// </summary>
		public void Dispose()
		{
			ModuleNotify = null;
		}
	}
}
