/*
 * Routes the five events of _ISerialDeviceAxHostEvents_Event to the provider's add_ and remove_
 * methods, so subscribing or unsubscribing through the interface goes through them. Finalize works
 * from two fields, m_ConnectionPoint and m_aEventSinkHelpers: it unadvises each sink helper's
 * cookie, releases the connection point when it is a COM object, and then clears both fields.
 */
using System.Runtime.InteropServices;
namespace SERIALDEVICEACTIVEXHOSTLib
{
	//
	//The events of _ISerialDeviceAxHostEvents_Event, over the add_ and remove_ methods...
	//
	internal sealed partial class _ISerialDeviceAxHostEvents_EventProvider
	{
		event _ISerialDeviceAxHostEvents_ConnectedEventHandler _ISerialDeviceAxHostEvents_Event.Connected
		{
			add { add_Connected(value); }
			remove { remove_Connected(value); }
		}

		event _ISerialDeviceAxHostEvents_DisconnectedEventHandler _ISerialDeviceAxHostEvents_Event.Disconnected
		{
			add { add_Disconnected(value); }
			remove { remove_Disconnected(value); }
		}

		event _ISerialDeviceAxHostEvents_CapturedImageEventHandler _ISerialDeviceAxHostEvents_Event.CapturedImage
		{
			add { add_CapturedImage(value); }
			remove { remove_CapturedImage(value); }
		}

		event _ISerialDeviceAxHostEvents_CanceledCaptureEventHandler _ISerialDeviceAxHostEvents_Event.CanceledCapture
		{
			add { add_CanceledCapture(value); }
			remove { remove_CanceledCapture(value); }
		}

		event _ISerialDeviceAxHostEvents_MarkedFingerMissingEventHandler _ISerialDeviceAxHostEvents_Event.MarkedFingerMissing
		{
			add { add_MarkedFingerMissing(value); }
			remove { remove_MarkedFingerMissing(value); }
		}

		//
		//Method to unadvise every sink still advised (called by Dispose)...
		//
		private void Finalize()
		{
			// The provider itself is the lock, and the fields are checked and cleared inside it,
			// so two calls cannot both unadvise the same helpers.
			lock (this)
			{
				if (m_ConnectionPoint != null)
				{
					foreach (_ISerialDeviceAxHostEvents_SinkHelper _ISerialDeviceAxHostEvents_SinkHelper in m_aEventSinkHelpers)
					{
						// Each helper's cookie is the one it was advised with, so the container
						// drops exactly that sink.
						m_ConnectionPoint.Unadvise(_ISerialDeviceAxHostEvents_SinkHelper.m_dwCookie);
					}
					// Only a COM object can be released; the stand-in's connection point is managed.
					if (Marshal.IsComObject(m_ConnectionPoint))
						Marshal.ReleaseComObject(m_ConnectionPoint);
					// Nulling both fields makes any later call skip the whole block at the null
					// check.
					m_ConnectionPoint = null;
					m_aEventSinkHelpers = null;
				}
			}
		}
	}
}
