// Stand-in for the game engine's networking (UnityEngine.Networking), scenes and addressable
// assets. The networking layer has a real binary writer and reader, a handler table per side and
// loopback connections between a server and clients in the same process.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;

namespace UnityEngine.Networking
{
    public struct NetworkInstanceId
    {
        public readonly uint Value;
        public NetworkInstanceId(uint value) { Value = value; }
        public override string ToString() => Value.ToString();
    }

    public class NetworkWriter
    {
        readonly MemoryStream stream = new MemoryStream(); readonly BinaryWriter w;
        public NetworkWriter() { w = new BinaryWriter(stream); }
        public byte[] ToArray() => stream.ToArray();
        public void Write(byte v) => w.Write(v); public void Write(bool v) => w.Write(v); public void Write(ushort v) => w.Write(v);
        public void Write(short v) => w.Write(v); public void Write(int v) => w.Write(v); public void Write(uint v) => w.Write(v);
        public void Write(float v) => w.Write(v); public void Write(string v) => w.Write(v ?? "");
        public void Write(Vector3 v) { w.Write(v.x); w.Write(v.y); w.Write(v.z); }
        public void Write(Quaternion q) { w.Write(q.x); w.Write(q.y); w.Write(q.z); w.Write(q.w); }
        public void Write(NetworkInstanceId id) => w.Write(id.Value);
    }
    public class NetworkReader
    {
        readonly BinaryReader r;
        public NetworkReader(byte[] data) { r = new BinaryReader(new MemoryStream(data)); }
        public byte ReadByte() => r.ReadByte(); public bool ReadBoolean() => r.ReadBoolean(); public ushort ReadUInt16() => r.ReadUInt16();
        public short ReadInt16() => r.ReadInt16(); public int ReadInt32() => r.ReadInt32(); public uint ReadUInt32() => r.ReadUInt32();
        public float ReadSingle() => r.ReadSingle(); public string ReadString() => r.ReadString();
        public Vector3 ReadVector3() => new Vector3(r.ReadSingle(), r.ReadSingle(), r.ReadSingle());
        public Quaternion ReadQuaternion() => new Quaternion(r.ReadSingle(), r.ReadSingle(), r.ReadSingle(), r.ReadSingle());
        public NetworkInstanceId ReadNetworkId() => new NetworkInstanceId(r.ReadUInt32());
    }
    public abstract class MessageBase
    {
        public virtual void Serialize(NetworkWriter writer) { }
        public virtual void Deserialize(NetworkReader reader) { }
    }
    public sealed class NetworkMessage
    {
        public short msgType; public NetworkConnection conn; public NetworkReader reader;
        public T ReadMessage<T>() where T : MessageBase, new() { var m = new T(); m.Deserialize(reader); return m; }
    }
    public delegate void NetworkMessageDelegate(NetworkMessage message);

    // One end of a loopback link; Send delivers to the handler table of the other end's side.
    public class NetworkConnection
    {
        public int connectionId; internal Dictionary<short, NetworkMessageDelegate> remoteHandlers; internal NetworkConnection peer;
        public bool Send(short msgType, MessageBase message)
        {
            var writer = new NetworkWriter(); message.Serialize(writer);
            if (remoteHandlers == null || !remoteHandlers.TryGetValue(msgType, out var handler)) return false;
            handler(new NetworkMessage { msgType = msgType, conn = peer, reader = new NetworkReader(writer.ToArray()) });
            return true;
        }
    }

    public static class NetworkServer
    {
        public static bool active;
        internal static readonly Dictionary<short, NetworkMessageDelegate> handlers = new Dictionary<short, NetworkMessageDelegate>();
        internal static readonly Dictionary<uint, NetworkIdentity> objects = new Dictionary<uint, NetworkIdentity>();
        static uint nextId;
        public static void RegisterHandler(short msgType, NetworkMessageDelegate handler) => handlers[msgType] = handler;
        public static void UnregisterHandler(short msgType) => handlers.Remove(msgType);
        public static void Spawn(GameObject go)
        {
            var identity = go.GetComponent<NetworkIdentity>() ?? go.AddComponent<NetworkIdentity>();
            if (identity.netId.Value == 0) identity.netId = new NetworkInstanceId(++nextId);
            objects[identity.netId.Value] = identity;
        }
        public static GameObject FindLocalObject(NetworkInstanceId id) => objects.TryGetValue(id.Value, out var i) && i ? i.gameObject : null;
    }

    public sealed class NetworkClient
    {
        public bool isConnected => connection != null;
        public NetworkConnection connection { get; private set; }
        public readonly Dictionary<short, NetworkMessageDelegate> handlers = new Dictionary<short, NetworkMessageDelegate>();
        // Connects to the server in this process: returns the server's end of the link.
        public NetworkConnection ConnectLocal(int connectionId)
        {
            var server = new NetworkConnection { connectionId = connectionId, remoteHandlers = handlers };
            connection = new NetworkConnection { connectionId = connectionId, remoteHandlers = NetworkServer.handlers, peer = server };
            server.peer = connection;
            return server;
        }
        public bool Send(short msgType, MessageBase message) => connection != null && connection.Send(msgType, message);
    }
    public class NetworkManager : MonoBehaviour { public static NetworkManager singleton; public NetworkClient client; }

    public sealed class NetworkIdentity : MonoBehaviour
    {
        public NetworkInstanceId netId; public bool hasAuthority = true; public NetworkConnection connectionToClient;
    }
    public class NetworkBehaviour : MonoBehaviour
    {
        NetworkIdentity Identity => GetComponent<NetworkIdentity>();
        public NetworkInstanceId netId => Identity ? Identity.netId : default;
        public bool hasAuthority => Identity ? Identity.hasAuthority : true;
        public bool isServer => NetworkServer.active;
        public NetworkConnection connectionToClient => Identity ? Identity.connectionToClient : null;
        public uint syncVarDirtyBits { get; private set; }
        public void SetDirtyBit(uint bits) => syncVarDirtyBits |= bits;
        public void ClearAllDirtyBits() => syncVarDirtyBits = 0;
        public virtual bool OnSerialize(NetworkWriter writer, bool initialState) => false;
        public virtual void OnDeserialize(NetworkReader reader, bool initialState) { }
    }
}

namespace UnityEngine.SceneManagement
{
    public struct Scene { public int handle; public string name; }
    public static class SceneManager
    {
        static Scene active = new Scene { handle = 1, name = "stage" };
        public static Scene GetActiveScene() => active;
        // Leaves the current scene: every scene object is destroyed and a new scene begins.
        public static void LoadScene(string name) { Engine.Reset(); active = new Scene { handle = active.handle + 1, name = name }; }
    }
}

namespace UnityEngine.ResourceManagement.AsyncOperations
{
    public enum AsyncOperationStatus { None, Succeeded, Failed }
    public struct AsyncOperationHandle<T>
    {
        public T Result { get; internal set; }
        public AsyncOperationStatus Status { get; internal set; }
        public bool IsDone => Status != AsyncOperationStatus.None;
    }
}

namespace UnityEngine.AddressableAssets
{
    using UnityEngine.ResourceManagement.AsyncOperations;
    // Hands out the game's assets by their address; the game stand-in makes them (RoR2.GameAssets).
    public static class Addressables
    {
        public static AsyncOperationHandle<T> LoadAssetAsync<T>(object key) =>
            RoR2.GameAssets.Find(key as string) is T asset
                ? new AsyncOperationHandle<T> { Result = asset, Status = AsyncOperationStatus.Succeeded }
                : new AsyncOperationHandle<T> { Status = AsyncOperationStatus.Failed };
    }
}
