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

    // One end of a loopback link; Send delivers to the handler table of the other end's side. While
    // a client plays in this process, what it sends reaches the server at the end of the frame.
    public class NetworkConnection
    {
        public int connectionId; internal Dictionary<short, NetworkMessageDelegate> remoteHandlers; internal NetworkConnection peer;
        /// <summary>
        /// Delivery happens inside this call, except for client-to-server messages while a client
        /// plays in this process, which wait for the end of the frame. The engine sends over its
        /// transport, and the handler runs later on the receiving side. When the far side has no
        /// handler for msgType, this returns false and delivers nothing; the engine sends the
        /// message anyway, and the receiver logs it as unknown.
        /// </summary>
        public bool Send(short msgType, MessageBase message)
        {
            var writer = new NetworkWriter(); message.Serialize(writer);
            if (remoteHandlers == null || !remoteHandlers.TryGetValue(msgType, out var handler)) return false;
            var delivered = new NetworkMessage { msgType = msgType, conn = peer, reader = new NetworkReader(writer.ToArray()) };
            if (Engine.split && remoteHandlers == NetworkServer.handlers) LocalClient.inbox.Enqueue(() => handler(delivered));
            else handler(delivered);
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
            // A NetworkIdentity is added when the object lacks one, and the spawn goes ahead
            // whether or not NetworkServer.active is set. The engine logs an error and spawns
            // nothing in either case.
            var identity = go.GetComponent<NetworkIdentity>() ?? go.AddComponent<NetworkIdentity>();
            if (identity.netId.Value == 0) identity.netId = new NetworkInstanceId(++nextId);
            objects[identity.netId.Value] = identity;
            LocalClient.Replicate(identity);
        }
        // Spawns an object that the client at the other end of the connection controls.
        public static void SpawnWithClientAuthority(GameObject go, NetworkConnection conn)
        {
            var identity = go.GetComponent<NetworkIdentity>() ?? go.AddComponent<NetworkIdentity>();
            identity.owner = identity.connectionToClient = conn; identity.hasAuthority = false;
            Spawn(go);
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
        internal NetworkConnection owner;
    }
    public static class ClientScene { public static GameObject FindLocalObject(NetworkInstanceId id) => LocalClient.Find(id); }
    // Marks state whose public fields the owning client sends to the server each frame.
    public interface ISyncedFromOwner { }

    // A client in this process. It gets a copy of each object the server spawns, in a world of its
    // own, and each frame the server's changed state (OnSerialize to OnDeserialize) and positions go
    // down to the copies, and the owner's positions and ISyncedFromOwner state go up.
    public static class LocalClient
    {
        static readonly List<(NetworkIdentity server, NetworkIdentity client)> pairs = new List<(NetworkIdentity, NetworkIdentity)>();
        static readonly Dictionary<Object, Object> copies = new Dictionary<Object, Object>();
        internal static readonly Queue<Action> inbox = new Queue<Action>();
        public static NetworkClient client { get; private set; }
        // Connects a client and makes it the side this process plays; returns the server's end.
        public static NetworkConnection Connect()
        {
            client = new NetworkClient(); var server = client.ConnectLocal(1);
            Engine.split = true; Engine.world = 2; NetworkServer.active = false;
            foreach (var identity in NetworkServer.objects.Values.ToArray()) Replicate(identity);
            return server;
        }
        internal static GameObject Find(NetworkInstanceId id) => pairs.FirstOrDefault(p => p.server && p.server.netId.Value == id.Value).client?.gameObject;
        // The client's copy of a server object.
        public static T Copy<T>(T serverObject) where T : Object => copies.TryGetValue(serverObject, out var copy) ? (T)copy : null;
        internal static void Replicate(NetworkIdentity source)
        {
            if (client == null || pairs.Any(p => p.server == source)) return;
            Engine.In(2, () =>
            {
                var map = new Dictionary<Object, Object>();
                var copy = GameObject.Clone(source.gameObject, null, map, true); copy.name = source.gameObject.name;
                foreach (var pair in map) copies[pair.Key] = pair.Value;
                var replica = copy.GetComponent<NetworkIdentity>(); replica.hasAuthority = source.owner != null;
                pairs.Add((source, replica));
                foreach (var c in copies.Values.OfType<Component>()) GameObject.Relink(c, copies);
                Send(source, replica, true);
            });
        }
        static void Send(NetworkIdentity from, NetworkIdentity to, bool initial)
        {
            var source = from.GetComponents<NetworkBehaviour>(); var target = to.GetComponents<NetworkBehaviour>();
            for (int i = 0; i < source.Length; i++)
            {
                if (!initial && source[i].syncVarDirtyBits == 0) continue;
                var writer = new NetworkWriter(); source[i].OnSerialize(writer, initial); source[i].ClearAllDirtyBits();
                try { target[i].OnDeserialize(new NetworkReader(writer.ToArray()), initial); }
                catch (Exception e) { Debug.LogException(e); }
            }
        }
        internal static void SyncDown()
        {
            foreach (var (server, copy) in pairs.ToArray())
            {
                if (!server) { if (copy) Object.Destroy(copy.gameObject); pairs.Remove((server, copy)); continue; }
                if (server.owner == null) { copy.transform.position = server.transform.position; copy.transform.rotation = server.transform.rotation; }
                Send(server, copy, false);
            }
        }
        internal static void SyncUp()
        {
            foreach (var (server, copy) in pairs.Where(p => p.server && p.client && p.server.owner != null))
            {
                server.transform.position = copy.transform.position; server.transform.rotation = copy.transform.rotation;
                foreach (var (mine, theirs) in copy.GetComponents<ISyncedFromOwner>().Zip(server.GetComponents<ISyncedFromOwner>(), (a, b) => (a, b)))
                    foreach (var f in mine.GetType().GetFields(System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.Public))
                        f.SetValue(theirs, f.GetValue(mine));
            }
            while (inbox.Count > 0) Engine.OnServer(inbox.Dequeue());
        }
    }
    public class NetworkBehaviour : MonoBehaviour
    {
        NetworkIdentity Identity => GetComponent<NetworkIdentity>();
        public NetworkInstanceId netId => Identity ? Identity.netId : default;
        public bool hasAuthority => Identity ? Identity.hasAuthority : true;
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
        /// <summary>
        /// GetActiveScene always returns this fixed scene, handle 1 named stage; the engine returns
        /// whichever scene is active at the time.
        /// </summary>
        static readonly Scene active = new Scene { handle = 1, name = "stage" };
        public static Scene GetActiveScene() => active;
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
        /// <summary>
        /// The handle comes back already done, Succeeded or Failed, within the call. The engine's
        /// Addressables load asynchronously, so a handle there may not be done when it is returned.
        /// </summary>
        public static AsyncOperationHandle<T> LoadAssetAsync<T>(object key) =>
            RoR2.GameAssets.Find(key as string) is T asset
                ? new AsyncOperationHandle<T> { Result = asset, Status = AsyncOperationStatus.Succeeded }
                : new AsyncOperationHandle<T> { Status = AsyncOperationStatus.Failed };
    }
}
