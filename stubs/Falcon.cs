// Stand-in for EIBA.Interop.Falcon, the interop of the Falcon driver, and for the KNX/EIB bus
// behind it. Neither is to be had here: this is a small bus simulated in memory, its devices read
// from bus.txt beside the program (or the file that FALCON_BUS_FILE names). It holds only the
// members that FalconWpck3VBDemo calls.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;

namespace EIBA.Interop.Falcon
{
	public enum DeviceOpenError { ERR_NONE = 0, UnexpectedError, AlreadyOpenWithDifferentMode, InvalidMode, DriverOpenError, BcuInitializeError, InvalidDevice, CreateInstanceError, UnableToChangeMode }
	public enum DeviceWriteError { ERR_NONE = 0, WriteError, InvalidMessage, DriverNotOpen, QueueOverflow, UnexpectedError }
	public enum Priority { System = 0, High, Alarm, Low }
	public enum PortNumber { NoComSelected = 0, Com1, Com2, Com3, Com4, LoopBack }
	public enum PeiType { PeiTypeNone = 0 }
	public enum IpProtocolType { IpTunnel = 0 }
	public enum ConnectionMode { Active = 0, Passive }
	public enum tagCLSCTX { CLSCTX_LOCAL_SERVER = 4 }
	public enum InternalMessageType { Undefined = 0, DummyMessage, BcuResetReceived, BcuReset, LifeTimeInfo, QueueOverflow }
	public enum EibPropertyDataType
	{
		PT_CONTROL = 0, PT_CHAR, PT_UNSIGNED_CHAR, PT_INT, PT_UNSIGNED_INT, PT_EIB_FLOAT, PT_DATE, PT_TIME, PT_LONG,
		PT_UNSIGNED_LONG, PT_FLOAT, PT_DOUBLE, PT_CHAR_BLOCK, PT_POLL_GROUP_SETTINGS, PT_SHORT_CHAR_BLOCK,
		PT_GENERIC_01, PT_GENERIC_02, PT_GENERIC_03, PT_GENERIC_04, PT_GENERIC_05, PT_GENERIC_06, PT_GENERIC_07, PT_GENERIC_08
	}

	public interface IGroupDataTransfer { }

	public class EdiManager { }

	/// <summary>
	/// One device on the simulated bus.
	/// </summary>
	class Device
	{
		public int Address;
		public bool ProgrammingMode;
		public int DomainAddress;
		public readonly byte[] Memory = new byte[65536];
		public readonly Dictionary<Tuple<int, int, int>, byte[]> Properties = new Dictionary<Tuple<int, int, int>, byte[]>();
		public readonly Dictionary<Tuple<int, int>, byte[]> FunctionStates = new Dictionary<Tuple<int, int>, byte[]>();
	}

	/// <summary>
	/// The bus: its devices and the value last written to each group address.
	/// </summary>
	static class Bus
	{
		public static readonly Guid InterfaceGuid = new Guid("6f1c2b8e-3d4a-4e57-9a60-5b7c8d9e0f12");
		public static readonly List<Device> Devices = new List<Device>();
		public static readonly Dictionary<int, byte[]> GroupValues = new Dictionary<int, byte[]>();

		static Bus()
		{
			string file = Environment.GetEnvironmentVariable("FALCON_BUS_FILE")
				?? Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "bus.txt");
			foreach (string line in File.ReadAllLines(file))
			{
				string[] fields = line.Split(new[] { ' ', '\t' }, StringSplitOptions.RemoveEmptyEntries);
				if (fields.Length == 0 || fields[0].StartsWith("#")) continue;
				Devices.Add(new Device { Address = IndividualAddress(fields[0]), ProgrammingMode = fields[1] == "yes", DomainAddress = Number(fields[2]) });
			}
		}

		public static Device Find(int address)
		{
			return Devices.FirstOrDefault(d => d.Address == address);
		}

		/// <summary>
		/// A decimal or 0x hex number.
		/// </summary>
		public static int Number(string text)
		{
			text = text.Trim();
			return text.StartsWith("0x", StringComparison.OrdinalIgnoreCase)
				? int.Parse(text.Substring(2), NumberStyles.AllowHexSpecifier)
				: int.Parse(text, NumberStyles.None);
		}

		/// <summary>
		/// A number up to 0xFFFF, or parts joined by the separator, each part shifted and checked
		/// against its maximum as the format for that many parts gives.
		/// </summary>
		static int Address(object value, char separator, Dictionary<int, int[][]> formats, string kind)
		{
			string text = Convert.ToString(value, CultureInfo.InvariantCulture).Trim();
			string[] parts = text.Split(separator);
			int[][] format;
			try
			{
				if (parts.Length == 1 && Number(text) <= 0xFFFF)
					return Number(text);
				if (formats.TryGetValue(parts.Length, out format))
				{
					int address = 0;
					for (int i = 0; i < parts.Length; i++)
					{
						int part = Number(parts[i]);
						if (part > format[i][1]) break;
						address |= part << format[i][0];
						if (i == parts.Length - 1) return address;
					}
				}
			}
			catch (FormatException) { }
			catch (OverflowException) { }
			throw new ArgumentException("'" + text + "' is not a valid " + kind);
		}

		/// <summary>
		/// "area.line.device" (4, 4 and 8 bits) or a number.
		/// </summary>
		public static int IndividualAddress(object value)
		{
			return Address(value, '.', new Dictionary<int, int[][]> { { 3, new[] { new[] { 12, 15 }, new[] { 8, 15 }, new[] { 0, 255 } } } }, "individual address");
		}

		/// <summary>
		/// "main/middle/sub" (5, 3 and 8 bits), "main/sub" (5 and 11 bits) or a number.
		/// </summary>
		public static int GroupAddress(object value)
		{
			return Address(value, '/', new Dictionary<int, int[][]> {
				{ 3, new[] { new[] { 11, 31 }, new[] { 8, 7 }, new[] { 0, 255 } } },
				{ 2, new[] { new[] { 11, 31 }, new[] { 0, 2047 } } } }, "group address");
		}

		/// <summary>
		/// Bytes separated by spaces or commas, each decimal or 0x hex.
		/// </summary>
		public static byte[] Data(object value)
		{
			string text = Convert.ToString(value, CultureInfo.InvariantCulture);
			try
			{
				return text.Split(new[] { ' ', ',' }, StringSplitOptions.RemoveEmptyEntries).Select(t => checked((byte)Number(t))).ToArray();
			}
			catch (Exception e) when (e is FormatException || e is OverflowException)
			{
				throw new ArgumentException("Data '" + text + "' is not a list of byte values");
			}
		}
	}

	/// <summary>
	/// Makes the class whose ProgId attribute names it. The licence key is handed on unread: the
	/// stand-in has no licence logic.
	/// </summary>
	public class ClassCreator
	{
		public object CreateInstanceLic(string progId, tagCLSCTX context, string server, string licKey)
		{
			foreach (Type type in typeof(ClassCreator).Assembly.GetTypes())
			{
				ProgIdAttribute attribute = (ProgIdAttribute)Attribute.GetCustomAttribute(type, typeof(ProgIdAttribute));
				if (attribute != null && attribute.Value == progId)
					return Activator.CreateInstance(type);
			}
			throw new COMException("Class not registered: " + progId, unchecked((int)0x80040154));
		}
	}

	public class FalconConnection
	{
		public Guid guidEdi;
		public string Parameters = "";
	}

	public interface IConnectionManager
	{
		FalconConnection GetConnection(string name, int index);
	}

	/// <summary>
	/// Knows one interface: the simulated bus, which needs no parameters.
	/// </summary>
	public class ConnectionManager : IConnectionManager
	{
		public FalconConnection GetConnection(string name, int index)
		{
			return new FalconConnection { guidEdi = Bus.InterfaceGuid };
		}
	}

	[ProgId("Falcon.ConnectionObject.1")]
	public class ConnectionObject
	{
		public ConnectionMode Mode;
		public object TargetAddress;
		internal bool IsOpen;

		/// <summary>
		/// Opens the simulated interface named by its guid. In Passive mode the target must be a
		/// device on the bus.
		/// </summary>
		public DeviceOpenError Open2(string guid, string parameters)
		{
			Guid parsed;
			if (!Guid.TryParse(guid, out parsed) || parsed != Bus.InterfaceGuid)
				return DeviceOpenError.DriverOpenError;
			if (Mode == ConnectionMode.Passive && Target == null)
				return DeviceOpenError.InvalidDevice;
			IsOpen = true;
			return DeviceOpenError.ERR_NONE;
		}

		internal Device Target
		{
			get
			{
				try { return Bus.Find(Bus.IndividualAddress(TargetAddress)); }
				catch (ArgumentException) { return null; }
			}
		}
	}

	/// <summary>
	/// The base of the bus services: each needs an opened connection.
	/// </summary>
	public abstract class Service
	{
		protected ConnectionObject connection;

		public virtual ConnectionObject Connection
		{
			get { return connection; }
			set { connection = value; }
		}

		protected void CheckOpen()
		{
			if (connection == null || !connection.IsOpen)
				throw new InvalidOperationException("The connection is not open");
		}

		/// <summary>
		/// The device that the connection targets.
		/// </summary>
		internal Device Target()
		{
			CheckOpen();
			Device device = connection.Target;
			if (device == null)
				throw new InvalidOperationException("No device with address " + connection.TargetAddress + " is on the bus");
			return device;
		}
	}

	public delegate void _IGroupDataEvents_StatusEventHandler(InternalMessageType MsgType, int Data);

	public class GroupData : Service
	{
		public event _IGroupDataEvents_StatusEventHandler Status;

		/// <summary>
		/// Attaching an opened connection reinitializes the bus coupler, which is reported.
		/// </summary>
		public override ConnectionObject Connection
		{
			set
			{
				connection = value;
				if (value != null && value.IsOpen && Status != null)
					Status(InternalMessageType.BcuReset, 0);
			}
		}

		DeviceWriteError Check(object address, out int groupAddress)
		{
			groupAddress = 0;
			if (connection == null || !connection.IsOpen)
				return DeviceWriteError.DriverNotOpen;
			try { groupAddress = Bus.GroupAddress(address); }
			catch (ArgumentException) { return DeviceWriteError.InvalidMessage; }
			return DeviceWriteError.ERR_NONE;
		}

		public DeviceWriteError Read(object address, Priority priority, int routingCount)
		{
			int groupAddress;
			return Check(address, out groupAddress);
		}

		/// <summary>
		/// The bytes last written to the group address.
		/// </summary>
		public object ReadSync(object address, Priority priority, int routingCount)
		{
			CheckOpen();
			byte[] value;
			if (!Bus.GroupValues.TryGetValue(Bus.GroupAddress(address), out value))
				throw new InvalidOperationException("No device answered the read of group address " + address);
			return value.Clone();
		}

		/// <summary>
		/// Keeps the value. Data of less than 7 bits is one value up to 0x3F.
		/// </summary>
		public DeviceWriteError Write(object address, Priority priority, int routingCount, bool lessThan7Bits, object data)
		{
			int groupAddress;
			DeviceWriteError error = Check(address, out groupAddress);
			if (error != DeviceWriteError.ERR_NONE)
				return error;
			byte[] value;
			try { value = Bus.Data(data); }
			catch (ArgumentException) { return DeviceWriteError.InvalidMessage; }
			if (value.Length == 0 || (lessThan7Bits && (value.Length > 1 || value[0] > 0x3F)))
				return DeviceWriteError.InvalidMessage;
			Bus.GroupValues[groupAddress] = value;
			return DeviceWriteError.ERR_NONE;
		}
	}

	public class ConfirmedGroupData : GroupData { }

	public class MemoryAccess : Service
	{
		static void CheckRange(int address, int count)
		{
			if (address < 0 || count < 0 || address + count > 65536)
				throw new ArgumentOutOfRangeException("address", count + " bytes at 0x" + address.ToString("X4") + " lie outside the device's memory");
		}

		public object Read(int count, int address)
		{
			Device device = Target();
			CheckRange(address, count);
			byte[] bytes = new byte[count];
			Array.Copy(device.Memory, address, bytes, 0, count);
			return bytes;
		}

		public void Write(int address, object data, bool verify)
		{
			Device device = Target();
			byte[] bytes = Bus.Data(data);
			CheckRange(address, bytes.Length);
			bytes.CopyTo(device.Memory, address);
		}
	}

	public class PropertyAccess : Service
	{
		// Bytes of one element of each data type, in the order of EibPropertyDataType.
		static readonly int[] ElementSizes = { 1, 1, 1, 2, 2, 2, 3, 3, 4, 4, 4, 8, 10, 3, 5, 1, 2, 3, 4, 5, 6, 7, 8 };

		/// <summary>
		/// The kept bytes of the elements from index on, zeros where none were written.
		/// </summary>
		public object Read(int objectId, int propertyId, EibPropertyDataType dataType, int index, int elements)
		{
			Device device = Target();
			int size = ElementSizes[(int)dataType];
			byte[] bytes = new byte[size * elements];
			for (int i = 0; i < elements; i++)
			{
				byte[] element;
				if (device.Properties.TryGetValue(Tuple.Create(objectId, propertyId, index + i), out element))
					Array.Copy(element, 0, bytes, i * size, Math.Min(size, element.Length));
			}
			return bytes;
		}

		public void Write(int objectId, int propertyId, EibPropertyDataType dataType, int index, int elements, object data, bool b)
		{
			Device device = Target();
			int size = ElementSizes[(int)dataType];
			byte[] bytes = Bus.Data(data);
			if (bytes.Length != size * elements)
				throw new ArgumentException(elements + " element(s) of " + dataType + " take " + size * elements + " bytes, the data has " + bytes.Length);
			for (int i = 0; i < elements; i++)
				device.Properties[Tuple.Create(objectId, propertyId, index + i)] = bytes.Skip(i * size).Take(size).ToArray();
		}

		/// <summary>
		/// Keeps the data as the function property's state and hands it back. Returns 0.
		/// </summary>
		public int InvokeFunctionProperty(int objectId, int propertyId, object data, ref object result)
		{
			byte[] state = Bus.Data(data);
			Target().FunctionStates[Tuple.Create(objectId, propertyId)] = state;
			result = state.Clone();
			return 0;
		}

		/// <summary>
		/// Hands back the state that the last invocation kept. Returns 0.
		/// </summary>
		public int ReadFunctionProperty(int objectId, int propertyId, object data, ref object result)
		{
			byte[] state;
			if (!Target().FunctionStates.TryGetValue(Tuple.Create(objectId, propertyId), out state))
				throw new InvalidOperationException("Function property " + propertyId + " of object " + objectId + " has not been invoked");
			result = state.Clone();
			return 0;
		}
	}

	public class NetworkManagement : Service
	{
		/// <summary>
		/// The addresses present in an area ("1"), a line ("1.1") or at one address ("1.1.5").
		/// Nothing when none is.
		/// </summary>
		public object IndividualAddressScan(object filter)
		{
			CheckOpen();
			string[] parts = Convert.ToString(filter, CultureInfo.InvariantCulture).Split('.');
			int mask = parts.Length == 1 ? 0xF000 : parts.Length == 2 ? 0xFF00 : 0xFFFF;
			int prefix = parts.Length == 3 ? Bus.IndividualAddress(filter) : Bus.IndividualAddress(string.Join(".", parts.Concat(new[] { "0", "0" }).Take(3)));
			int[] found = Bus.Devices.Where(d => (d.Address & mask) == prefix).Select(d => d.Address).ToArray();
			return found.Length == 0 ? null : found;
		}

		Device[] InProgrammingMode()
		{
			CheckOpen();
			return Bus.Devices.Where(d => d.ProgrammingMode).ToArray();
		}

		/// <summary>
		/// The addresses of the devices in programming mode. Nothing when none is.
		/// </summary>
		public object IndividualAddressRead()
		{
			Device[] devices = InProgrammingMode();
			return devices.Length == 0 ? null : devices.Select(d => d.Address).ToArray();
		}

		/// <summary>
		/// Gives the one device in programming mode the address.
		/// </summary>
		public void IndividualAddressWrite(object address)
		{
			int newAddress = Bus.IndividualAddress(address);
			Device[] devices = InProgrammingMode();
			if (devices.Length != 1)
				throw new InvalidOperationException(devices.Length + " devices are in programming mode; one must be");
			if (Bus.Find(newAddress) != null && Bus.Find(newAddress) != devices[0])
				throw new InvalidOperationException("Address " + address + " is taken by another device");
			devices[0].Address = newAddress;
		}

		/// <summary>
		/// True when no device has the domain address.
		/// </summary>
		public bool DomainAddressScan(object domain)
		{
			CheckOpen();
			int domainAddress = Bus.Number(Convert.ToString(domain, CultureInfo.InvariantCulture));
			return !Bus.Devices.Any(d => d.DomainAddress == domainAddress);
		}

		/// <summary>
		/// For each device in programming mode a pair: individual address, domain address.
		/// Nothing when none is.
		/// </summary>
		public object DomainAddressRead()
		{
			Device[] devices = InProgrammingMode();
			return devices.Length == 0 ? null : devices.Select(d => (object)new[] { unchecked((short)d.Address), unchecked((short)d.DomainAddress) }).ToArray();
		}

		public void DomainAddressWrite(short individualAddress, short domainAddress)
		{
			CheckOpen();
			Device device = Bus.Find(individualAddress & 0xFFFF);
			if (device == null)
				throw new InvalidOperationException("No device with address 0x" + (individualAddress & 0xFFFF).ToString("X4") + " is on the bus");
			device.DomainAddress = domainAddress & 0xFFFF;
		}
	}
}
