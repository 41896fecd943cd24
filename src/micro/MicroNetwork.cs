/*
 * Carries a MICRO action to the server: Send runs it directly when hosting, otherwise sends a
 * MicroRequest with the body's net id and round. The server handler, registered by Tick, accepts
 * it only from the connection of the player owning that body.
 */
using RoR2;
using UnityEngine;
using UnityEngine.Networking;

namespace Micro {
  public sealed class MicroRequest : MessageBase {
    public NetworkInstanceId Body;
    public uint Round; public int Action;
    public override void Serialize(NetworkWriter w) { w.Write(Body); w.Write(Round); w.Write(Action); }
    public override void Deserialize(NetworkReader r) { Body = r.ReadNetworkId(); Round = r.ReadUInt32(); Action = r.ReadInt32(); }
  }
  static class MicroNetwork {
    const short Id = 29210; static bool registered;
    internal static void Tick() {
      if (NetworkServer.active && !registered) {
        NetworkServer.RegisterHandler(Id, Receive);
        registered = true;
      }
      // Clearing the flag after the server stops makes Tick register again when a server next
      // starts.
      if (!NetworkServer.active) registered = false;
    }
    internal static void Send(MicroController actor, int action) {
      // Only the authoritative copy of the body sends actions.
      if (!actor.hasAuthority) return;
      var request = new MicroRequest { Body = actor.netId, Round = actor.Round, Action = action };
      if (NetworkServer.active) actor.Accept(request.Round, request.Action);
      else {
        var c = NetworkManager.singleton ? NetworkManager.singleton.client : null;
        if (c != null && c.isConnected) c.Send(Id, request);
      }
    }
    static void Receive(NetworkMessage message) {
      var request = message.ReadMessage<MicroRequest>();
      var body = Util.FindNetworkObject(request.Body);
      var actor = body ? body.GetComponent<MicroController>() : null;
      if (!actor || !actor.Body.master) return;
      var participant = actor.Body.master.GetComponent<PlayerCharacterMasterController>();
      // Requests from any connection other than the owning player's are dropped.
      if (!participant || !participant.networkUser || participant.networkUser.connectionToClient != message.conn) return;
      actor.Accept(request.Round, request.Action);
    }
    internal static void Dispose() {
      // Unregisters only if this side registered and the server is still running.
      if (registered && NetworkServer.active) NetworkServer.UnregisterHandler(Id);
      registered = false;
    }
  }
}
