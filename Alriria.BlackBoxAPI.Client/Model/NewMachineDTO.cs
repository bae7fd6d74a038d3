/*
 * Carries the fields for creating a machine: a capacity, a group id, a machine type, a name,
 * notes, and registration and serial numbers. MachineTypeEnum uses Newtonsoft's
 * StringEnumConverter, so each type travels as the string in its EnumMember attribute rather than
 * as its number, and the same strings are matched when reading. For example, Chisel_Plough is
 * written as "CHISEL_PLOUGH". Every member sets EmitDefaultValue to false, so null properties and
 * a GroupId of 0 are left out of the written JSON.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// NewMachineDTO
    /// </summary>
    [DataContract(Name = "NewMachineDTO")]
    public partial class NewMachineDTO
    {
        /// <summary>
        /// Defines MachineType
        /// </summary>
        [JsonConverter(typeof(StringEnumConverter))]
        public enum MachineTypeEnum
        {
            /// <summary>
            /// Each of the 44 types has its own value, numbered 1 to 44 with no aliases, and every
            /// member carries an EnumMember string.
            /// </summary>
            [EnumMember(Value = "ATV")]
            ATV = 1,

            [EnumMember(Value = "BALER")]
            Baler = 2,

            [EnumMember(Value = "BEDFORMER")]
            Bedformer = 3,

            [EnumMember(Value = "BEDTILLER")]
            Bedtiller = 4,

            [EnumMember(Value = "CHISEL_PLOUGH")]
            Chisel_Plough = 5,

            /// <summary>
            /// Where the C# name has mixed case or underscores, the wire string is its upper-case
            /// form: Combine_Harvester is sent as COMBINE_HARVESTER.
            /// </summary>
            [EnumMember(Value = "COMBINE_HARVESTER")]
            Combine_Harvester = 6,

            [EnumMember(Value = "CULTIVATOR")]
            Cultivator = 7,

            [EnumMember(Value = "DESTONER")]
            Destoner = 8,

            [EnumMember(Value = "DISCS")]
            Discs = 9,

            [EnumMember(Value = "DRILL_SEEDER")]
            Drill_Seeder = 10,

            [EnumMember(Value = "FLAIL")]
            Flail = 11,

            [EnumMember(Value = "HARVESTER")]
            Harvester = 12,

            [EnumMember(Value = "FORKLIFT_MATERIALS_HANDLER")]
            Forklift_Materials_Handler = 13,

            [EnumMember(Value = "GRANULAR_APPLICATOR")]
            Granular_Applicator = 14,

            [EnumMember(Value = "HARROW")]
            Harrow = 15,

            /// <summary>
            /// Hedge_cutter keeps a lower-case c in its C# name while its wire string is
            /// HEDGE_CUTTER. Enum.Parse by name needs Hedge_cutter, but JSON carries the EnumMember
            /// string.
            /// </summary>
            [EnumMember(Value = "HEDGE_CUTTER")]
            Hedge_cutter = 16,

            [EnumMember(Value = "HOE")]
            Hoe = 17,

            [EnumMember(Value = "IRRIGATOR")]
            Irrigator = 18,

            [EnumMember(Value = "MOLE_PLOUGH")]
            Mole_Plough = 19,

            [EnumMember(Value = "MOWER")]
            Mower = 20,

            [EnumMember(Value = "OTHER")]
            Other = 21,

            [EnumMember(Value = "PICKING_PLATFORM")]
            Picking_Platform = 22,

            [EnumMember(Value = "PLANTER")]
            Planter = 23,

            [EnumMember(Value = "PLOUGH")]
            Plough = 24,

            [EnumMember(Value = "POWERHARROW")]
            Powerharrow = 25,

            [EnumMember(Value = "PRESS_ROLL")]
            Press_Roll = 26,

            [EnumMember(Value = "PRUNER")]
            Pruner = 27,

            [EnumMember(Value = "PULVERISER")]
            Pulveriser = 28,

            [EnumMember(Value = "RAKE")]
            Rake = 29,

            [EnumMember(Value = "ROTAVATOR")]
            Rotavator = 30,

            [EnumMember(Value = "SPADER")]
            Spader = 31,

            [EnumMember(Value = "SPRAYER")]
            Sprayer = 32,

            [EnumMember(Value = "SPREADER")]
            Spreader = 33,

            [EnumMember(Value = "STRIPTILLER")]
            Striptiller = 34,

            [EnumMember(Value = "SUBSOILER")]
            Subsoiler = 35,

            [EnumMember(Value = "SWATHER")]
            Swather = 36,

            [EnumMember(Value = "RIDGER")]
            Ridger = 37,

            [EnumMember(Value = "TEDDER")]
            Tedder = 38,

            [EnumMember(Value = "THINNER")]
            Thinner = 39,

            [EnumMember(Value = "TOPPER")]
            Topper = 40,

            [EnumMember(Value = "TRACTOR")]
            Tractor = 41,

            [EnumMember(Value = "TRAILER")]
            Trailer = 42,

            [EnumMember(Value = "WEEDWIPER")]
            Weedwiper = 43,

            /// <summary>
            /// Windrower closes the list at 44. C# still allows casting any other int to
            /// MachineTypeEnum, and such a value matches none of these strings.
            /// </summary>
            [EnumMember(Value = "WINDROWER")]
            Windrower = 44
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="NewMachineDTO" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected NewMachineDTO() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="NewMachineDTO" /> class.
        /// </summary>
        public NewMachineDTO(int? capacity = default(int?), long groupId = default(long), MachineTypeEnum? machineType = default(MachineTypeEnum?), string name = default(string), string notes = default(string), string registrationNumber = default(string), string serialNumber = default(string))
        {
            // Arguments are stored as given, with no validation. Only Capacity and MachineType are
            // nullable, so only they can be dropped from the JSON by passing null.
            this.Capacity = capacity;
            // GroupId is a plain long that defaults to 0. Because EmitDefaultValue is false, a
            // GroupId of 0 is omitted from the output, the same as never setting it.
            this.GroupId = groupId;
            // A null MachineType is omitted. A set value is written as its EnumMember string, not
            // as its number.
            this.MachineType = machineType;
            this.Name = name;
            this.Notes = notes;
            // RegistrationNumber and SerialNumber are independent strings. Nothing here requires
            // either one or checks its format, and null leaves each out.
            this.RegistrationNumber = registrationNumber;
            this.SerialNumber = serialNumber;
        }

        /// <summary>
        /// Gets or Sets Capacity
        /// </summary>
        [DataMember(Name = "capacity", EmitDefaultValue = false)]
        public int? Capacity { get; set; }

        /// <summary>
        /// Gets or Sets GroupId
        /// </summary>
        [DataMember(Name = "groupId", EmitDefaultValue = false)]
        public long GroupId { get; set; }

        /// <summary>
        /// Gets or Sets MachineType
        /// </summary>
        [DataMember(Name = "machineType", EmitDefaultValue = false)]
        public MachineTypeEnum? MachineType { get; set; }

        /// <summary>
        /// Gets or Sets Name
        /// </summary>
        [DataMember(Name = "name", EmitDefaultValue = false)]
        public string Name { get; set; }

        /// <summary>
        /// Gets or Sets Notes
        /// </summary>
        [DataMember(Name = "notes", EmitDefaultValue = false)]
        public string Notes { get; set; }

        /// <summary>
        /// Gets or Sets RegistrationNumber
        /// </summary>
        [DataMember(Name = "registrationNumber", EmitDefaultValue = false)]
        public string RegistrationNumber { get; set; }

        /// <summary>
        /// Gets or Sets SerialNumber
        /// </summary>
        [DataMember(Name = "serialNumber", EmitDefaultValue = false)]
        public string SerialNumber { get; set; }
    }
}
