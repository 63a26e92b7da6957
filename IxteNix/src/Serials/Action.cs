using System;
using System.Collections.Generic;
using SyviRen;
using static SAM.AppServices;
using SAMServices.SAMClient;

namespace IxteNix.Serials {
	/// <summary>
	/// Enthält Methoden, um den Status einer Gerätenummer abzufragen
	/// </summary>
	public static class Action {
		#region Actions

		/// <summary>
		/// Prüft, ob eine Aktion in Ifax geschrieben werden kann
		/// </summary>
		/// <param name="serial">Gerätenummer</param>
		/// <param name="actionType">Typ der Aktion</param>
		/// <param name="actionOrder">Aktion soll schon ausgeführt sein</param>
		/// <param name="actionNumber">Nummer der auszuführenden Aktion</param>
		/// <param name="username">Anmeldename des Mitarbeiters</param>
		public static void ActionCanWrite(string serial, ActionType actionType, int actionOrder, int actionNumber, string username) {
			// The proxy is opened before the try block, so a failure in Open propagates directly
			// without the wrapping exception and without Abort.
			PridatraService<SAMClient> serialProxy = new PridatraService<SAMClient>();
			serialProxy.Proxy.Open();
			try {
				// The device is read first because its CP value picks the Ifax server passed to
				// the check; an unknown serial fails here before the check is sent.
				var serialDO = Device.DeviceReadFromSerialNumber(serial);
				var result = serialProxy.Proxy.SNR_ActionCanWrite(
					"",
                    Config.ReadStringOrException("dPlatform.Global.DefaultSerialsHost"), 
                    serial, 
                    actionType,
					actionOrder,
					actionNumber,
					Config.ReadInt32OrException("dPlatform.Global.DefaultCompanyCode"), 
                    username,
					Config.PhysicalName, 
                    Servers.GetIfaxServer(serialDO.CP),
					"");
				// The proxy is closed before the error code is checked; a non-zero code then lands
				// in the catch, which also calls Abort on the closed proxy.
				serialProxy.Proxy.Close();
				if (result.ErrCode != 0) {
					throw new Exception(result.ErrMessage);
				}
			}
			catch (Exception ex) {
				if (serialProxy != null) {
					serialProxy.Proxy.Abort();
				}
				// Every failure, including a refusal by the service, reaches the caller as this
				// one exception, with the cause kept as the inner exception.
				throw new Exception("Aktion kann nicht geprüft werden!", ex);
			}
		}

        /// <summary>
        /// Schreibt eine Aktion in Ifax
        /// </summary>
        /// <param name="serial">Gerätenummer</param>
        /// <param name="actionType">Typ der Aktion</param>
        /// <param name="actionOrder">Aktion soll schon ausgeführt sein</param>
        /// <param name="actionNumber">Nummer der auszuführenden Aktion</param>
        /// <param name="username">Anmeldename des Mitarbeiters</param>
        /// <param name="errors">Errors, die während des Vorgangs auftraten</param>
        /// <param name="measureValues">Messwerte, die während der Aktion aufgezeichnet wurden</param>
        /// <param name="configParams">Geänderte Konfigurationsparameter</param>
        public static void ActionWrite(string serial, ActionType actionType, int actionOrder, int actionNumber, string username, int[] errors, KeyValuePair<string, string>[] measureValues, KeyValuePair<string, string>[] configParams) {
			PridatraService<SAMClient> serialProxy = new PridatraService<SAMClient>();
			serialProxy.Proxy.Open();
			try {
				// The CP value of the device chooses the Ifax server the action is written to, so
				// the device must exist before anything is written.
				var serialDO = Device.DeviceReadFromSerialNumber(serial);
				var result = serialProxy.Proxy.SNR_ActionWrite(
					"",
                    Config.ReadStringOrException("dPlatform.Global.DefaultSerialsHost"), 
                    serial, 
                    actionType,
					actionOrder,
					actionNumber,
					Config.ReadInt32OrException("dPlatform.Global.DefaultCompanyCode"), 
                    username,
					Config.PhysicalName, 
                    errors, 
                    measureValues, 
                    configParams, 
                    Servers.GetIfaxServer(serialDO.CP),
					"");
				// A non-zero ErrCode means the service refused the write; the message is passed on
				// as the inner exception of the wrapper below.
				serialProxy.Proxy.Close();
				if (result.ErrCode != 0) {
					throw new Exception(result.ErrMessage);
				}
			}
			catch (Exception ex) {
				if (serialProxy != null) {
					serialProxy.Proxy.Abort();
				}
				throw new Exception("Aktion kann nicht gespeichert werden!", ex);
			}
		}

		/// <summary>
		/// Prüft ob eine Aktion in Ifax bereits durchgeführt worden ist
		/// </summary>
		/// <param name="serial">Gerätenummer</param>
		/// <param name="iAction">Nummer der zu prüfenden Aktion</param>
		public static bool ActionDone(string serial, int iAction) {
			// On success this proxy is closed as soon as the actions have been read.
			PridatraService<SAMClient> serialProxy = new PridatraService<SAMClient>();
			serialProxy.Proxy.Open();
			try {
				var actions = serialProxy.Proxy.SNR_ActionsRead("", Config.ReadStringOrException("dPlatform.Global.DefaultSerialsHost"), serial);
				serialProxy.Proxy.Close();
				foreach (var action in actions) {
					// Actions marked as deleted do not count, so a step that was recorded and then
					// deleted reads as not done.
					if (action.ActionNumber == iAction && !action.Deleted) {
						return true;
					}
				}
				return false;
			}
			catch (Exception ex) {
				if (serialProxy != null) {
					serialProxy.Proxy.Abort();
				}
				throw new Exception("Aktionen können nicht gelesen werden!", ex);
			}
		}

		/// <summary>
		/// Holt alle Aktionen von Ifax
		/// </summary>
		/// <param name="serial">Gerätenummer</param>
		/// <returns>Array mit ausgeführten Aktionen</returns>
		public static ActionDO[] ActionsRead(string serial) {
			PridatraService<SAMClient> serialProxy = new PridatraService<SAMClient>();
			serialProxy.Proxy.Open();
			try {
				// Returns the service array unfiltered, so deleted actions are included; callers
				// must check Deleted themselves.
				ActionDO[] actions = serialProxy.Proxy.SNR_ActionsRead("", Config.ReadStringOrException("dPlatform.Global.DefaultSerialsHost"), serial);
				serialProxy.Proxy.Close();
				return actions;
			}
			catch (Exception ex) {
				if (serialProxy != null) {
					serialProxy.Proxy.Abort();
				}
				throw new Exception("Aktionen können nicht gelesen werden!", ex);
			}
		}
		#endregion

		/// <summary>
		/// Holt Prozess-Parameter einer bestimmten Aktion
		/// </summary>
		/// <param name="serial">Gerätenummer</param>
		/// <param name="actionType">Typ der Aktion</param>
		/// <returns>Aktion mit Prozess-Parametern</returns>
		public static ProcessDO ProcessRead(string serial, ActionType actionType) {
			PridatraService<SAMClient> serialProxy = new PridatraService<SAMClient>();
			serialProxy.Proxy.Open();
			try {
				var serialDO = Device.DeviceReadFromSerialNumber(serial);
				// The 0 argument is passed as is; the server again comes from the CP value of the
				// device.
				var process = serialProxy.Proxy.SNR_ProcessRead("", Config.ReadStringOrException("dPlatform.Global.DefaultSerialsHost"),
					serial, actionType, 0, Servers.GetIfaxServer(serialDO.CP), "");
				serialProxy.Proxy.Close();
				return process;
			}
			catch (Exception ex) {
				if (serialProxy != null) {
					serialProxy.Proxy.Abort();
				}
				throw new Exception("Prozess konnte nicht gelesen werden!", ex);
			}
		}
	}
}
