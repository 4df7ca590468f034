using System;
using System.Collections;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;

namespace WAVEEXCONTROLLib
{
	/// <summary>
	/// Connects the control's events through its connection point: each handler added gets its own
	/// _IWaveExCtrlEvents_SinkHelper, advised on the connection point, as the tone encoder's provider
	/// does for its control.
	/// </summary>
	internal sealed class _IWaveExCtrlEvents_EventProvider : _IWaveExCtrlEvents_Event
	{
		IConnectionPointContainer m_ConnectionPointContainer;
		ArrayList m_aEventSinkHelpers;
		IConnectionPoint m_ConnectionPoint;

		/// <summary>
		/// Runs on the first handler add, and again after the last handler was removed.
		/// </summary>
		private void Init()
		{
			IConnectionPoint cp = null;
			Guid iidConnectionGuid = typeof(_IWaveExCtrlEvents).GUID;
			m_ConnectionPointContainer.FindConnectionPoint(ref iidConnectionGuid, out cp);
			m_ConnectionPoint = cp;
			m_aEventSinkHelpers = new ArrayList();
		}

		public _IWaveExCtrlEvents_EventProvider(Object objectWithEvents)
		{
			m_ConnectionPointContainer = (IConnectionPointContainer)objectWithEvents;
		}

		/// <summary>
		/// Advises a new sink that carries the one handler that setHandler puts in it.
		/// </summary>
		private void Add(Action<_IWaveExCtrlEvents_SinkHelper> setHandler)
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					this.Init();
				_IWaveExCtrlEvents_SinkHelper helper = new _IWaveExCtrlEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				setHandler(helper);
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Unadvises the first sink that holds the handler; after the last one the connection point
		/// is released.
		/// </summary>
		private void Remove(Func<_IWaveExCtrlEvents_SinkHelper, bool> holdsHandler)
		{
			lock (this)
			{
				if (m_aEventSinkHelpers != null)
				{
					int helperCount = m_aEventSinkHelpers.Count;
					for (int x = 0; x < helperCount; x++)
					{
						_IWaveExCtrlEvents_SinkHelper helper = (_IWaveExCtrlEvents_SinkHelper)m_aEventSinkHelpers[x];
						if (holdsHandler(helper))
						{
							m_aEventSinkHelpers.RemoveAt(x);
							m_ConnectionPoint.Unadvise(helper.m_dwCookie);
							if (helperCount == 1)
							{
								Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}
							break;
						}
					}
				}
			}
		}

		public event _IWaveExCtrlEvents_OnPlayDoneEventHandler OnPlayDone
		{
			add { Add(h => h.m_OnPlayDoneDelegate = value); }
			remove { Remove(h => null != h.m_OnPlayDoneDelegate && h.m_OnPlayDoneDelegate.Equals(value)); }
		}

		public event _IWaveExCtrlEvents_OnRecordDoneEventHandler OnRecordDone
		{
			add { Add(h => h.m_OnRecordDoneDelegate = value); }
			remove { Remove(h => null != h.m_OnRecordDoneDelegate && h.m_OnRecordDoneDelegate.Equals(value)); }
		}

		public event _IWaveExCtrlEvents_OnWaveInDataReadyEventHandler OnWaveInDataReady
		{
			add { Add(h => h.m_OnWaveInDataReadyDelegate = value); }
			remove { Remove(h => null != h.m_OnWaveInDataReadyDelegate && h.m_OnWaveInDataReadyDelegate.Equals(value)); }
		}

		public event _IWaveExCtrlEvents_OnWaveOutRequestDataEventHandler OnWaveOutRequestData
		{
			add { Add(h => h.m_OnWaveOutRequestDataDelegate = value); }
			remove { Remove(h => null != h.m_OnWaveOutRequestDataDelegate && h.m_OnWaveOutRequestDataDelegate.Equals(value)); }
		}

		public event _IWaveExCtrlEvents_OnDebugEventHandler OnDebug
		{
			add { Add(h => h.m_OnDebugDelegate = value); }
			remove { Remove(h => null != h.m_OnDebugDelegate && h.m_OnDebugDelegate.Equals(value)); }
		}

		public event _IWaveExCtrlEvents_OnRecordTimeOutEventHandler OnRecordTimeOut
		{
			add { Add(h => h.m_OnRecordTimeOutDelegate = value); }
			remove { Remove(h => null != h.m_OnRecordTimeOutDelegate && h.m_OnRecordTimeOutDelegate.Equals(value)); }
		}

		public event _IWaveExCtrlEvents_OnConvertProgressEventHandler OnConvertProgress
		{
			add { Add(h => h.m_OnConvertProgressDelegate = value); }
			remove { Remove(h => null != h.m_OnConvertProgressDelegate && h.m_OnConvertProgressDelegate.Equals(value)); }
		}

		public event _IWaveExCtrlEvents_OnPositionChangeEventHandler OnPositionChange
		{
			add { Add(h => h.m_OnPositionChangeDelegate = value); }
			remove { Remove(h => null != h.m_OnPositionChangeDelegate && h.m_OnPositionChangeDelegate.Equals(value)); }
		}
	}
}
