/*
 * Network message carrying run and body ids, a sequence number and a final position and rotation;
 * Deserialize checks them with Valid and throws on bad data.
 */
using System;
using RoR2;
using UnityEngine;
using UnityEngine.Networking;

namespace Micro {
    /// <summary>A bounded, sequence-bearing final transform.</summary>
    public sealed class MicroRelocation : MessageBase {
        public NetworkInstanceId Run, Body;
        public uint Sequence;
        public Vector3 Position;
        public Quaternion Rotation;

        /// <summary>
        /// Sequence 0 is rejected, each component must pass MicroRules.Coordinate, and the
        /// rotation's squared length must be within .01 of 1.
        /// </summary>
        public bool Valid() => Sequence != 0 && MicroRules.Coordinate(Position.x) &&
            MicroRules.Coordinate(Position.y) && MicroRules.Coordinate(Position.z) &&
            MicroRules.Coordinate(Rotation.x) && MicroRules.Coordinate(Rotation.y) &&
            MicroRules.Coordinate(Rotation.z) && MicroRules.Coordinate(Rotation.w) &&
            Math.Abs(Rotation.x * Rotation.x + Rotation.y * Rotation.y + Rotation.z * Rotation.z + Rotation.w * Rotation.w - 1f) < .01f;

        /// <summary>
        /// Field order here must match Deserialize exactly.
        /// </summary>
        public override void Serialize(NetworkWriter writer) {
            writer.Write(Run); writer.Write(Body); writer.Write(Sequence); writer.Write(Position); writer.Write(Rotation);
        }

        public override void Deserialize(NetworkReader reader) {
            Run = reader.ReadNetworkId(); Body = reader.ReadNetworkId(); Sequence = reader.ReadUInt32();
            Position = reader.ReadVector3(); Rotation = reader.ReadQuaternion();
            if (!Valid()) throw new InvalidOperationException("Invalid MICRO relocation");
        }
    }
}
