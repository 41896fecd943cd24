// The mod's start. The game is not on this machine, so this does the game's part on the stand-ins
// in stubs/: it loads the plugin as the mod loader does, starts a run on a stage with flat ground
// and a MICRO player, and runs a script, a line a step, of what a person does (see README.md).
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using BepInEx.Bootstrap;
using BepInEx.Logging;
using Micro;
using RoR2;
using RoR2.ContentManagement;
using UnityEngine;
using UnityEngine.Networking;

/// <summary>
/// Program holds one run's world for a script, which Main feeds to Step a line at a time; every
/// step acts on the fields below and on the scene Load builds.
/// </summary>
public static class Program
{
    /// <summary>
    /// player is the MICRO body the person controls, which is the client's copy when run as a
    /// client. actor starts as the same body and is the one that skills, buying, aiming, equipment
    /// and items act on, so "as" can switch it to a robot and back.
    /// </summary>
    public static CharacterBody player, actor;
    static SurvivorDef survivor;
    /// <summary>
    /// Script names mapped to the objects made for them. A name given again replaces the earlier
    /// entry, and a name never placed makes a step throw KeyNotFoundException, which Main reports.
    /// </summary>
    public static readonly Dictionary<string, GameObject> placed = new Dictionary<string, GameObject>();
    /// <summary>
    /// These count how many log lines, sounds and shots print has shown already. Each print skips
    /// that many and then moves the count to the list's end, so repeated prints show only new
    /// entries.
    /// </summary>
    static int logShown, soundsShown, shotsShown;

    /// <summary>
    /// The exit code is 0 when all lines are done, and 1 when a script step cannot be done.
    /// </summary>
    static int Main(string[] args)
    {
        // The client flag is only recognised as the first argument. It is cut off so that args[0]
        // is then the script path, if one is given.
        bool client = args.Length > 0 && args[0] == "--client";
        if (client) args = args[1..];
        // Typed steps are read as they come, and one that cannot be done ends only a script.
        bool typed = args.Length == 0;
        // Both sources are read lazily, so each typed line is handled before the next one is read.
        // Load always runs before the first line is read.
        var lines = typed ? ReadSteps() : File.ReadLines(args[0]);
        Load(client);
        foreach (var raw in lines)
        {
            var line = raw.Trim();
            // Blank lines and lines starting with # are skipped. Words are split on runs of
            // spaces, so "enemy  a 0 0 5" still gives w[1] == "a".
            if (line.Length == 0 || line.StartsWith("#")) continue;
            Console.WriteLine("> " + line);
            // Only these four exception kinds are caught: bad numbers, too few words, unknown
            // names, and unknown steps or slots. Any other exception ends the program.
            try { Step(line.Split(' ', StringSplitOptions.RemoveEmptyEntries)); }
            catch (Exception e) when (e is FormatException || e is IndexOutOfRangeException || e is KeyNotFoundException || e is ArgumentException)
            { Console.WriteLine("cannot do that: " + e.Message); if (!typed) return 1; }
        }
        return 0;
    }

    /// <summary>
    /// This yields console lines until Console.ReadLine returns null at the end of input, which
    /// ends a typed session.
    /// </summary>
    static IEnumerable<string> ReadSteps() { for (string line; (line = Console.ReadLine()) != null;) yield return line; }

    /// <summary>
    /// The invariant culture makes "1.5" mean one and a half on any machine, while "1,5" throws
    /// FormatException.
    /// </summary>
    static float F(string s) => float.Parse(s, CultureInfo.InvariantCulture);
    /// <summary>
    /// Reads three words starting at index i as x, y, z. For "enemy e 1 0 5", At(w, 2) gives (1, 0,
    /// 5).
    /// </summary>
    static Vector3 At(string[] w, int i) => new Vector3(F(w[i]), F(w[i + 1]), F(w[i + 2]));

    // Loads the plugin as the mod loader and the game do, and starts a run with a MICRO player. As a
    // client, the stage, the run, the enemies and the player's body belong to a server in this
    // process, and the person plays through the client's copies.
    public static void Load(bool client = false)
    {
        Chainloader.Load<Plugin>();
        ContentManager.LoadContent();
        RoR2Application.Loaded();
        // The server flag is set before any work is queued with Engine.OnServer.
        NetworkServer.active = true;
        // Single throws InvalidOperationException unless exactly one survivor across all content
        // packs is named MICRO. Main does not catch that exception.
        survivor = ContentManager.allLoadedContentPacks.SelectMany(p => p.survivorDefs).Single(s => s.cachedName == "MICRO");
        // These are assigned inside the OnServer callbacks and read after them.
        CharacterMaster master = null; NetworkUser user = null; CharacterBody body = null;
        Engine.OnServer(() =>
        {
            // The ground is a 400 by 400 box one unit thick, centred half a unit down, so its top
            // face is at y = 0. It sits on the world layer.
            var ground = new GameObject("ground") { layer = LayerIndex.world.intVal };
            var box = ground.AddComponent<BoxCollider>(); box.center = new Vector3(0, -.5f, 0); box.size = new Vector3(400, 1, 400);
            new GameObject("Run").AddComponent<Run>();
            master = new GameObject("PlayerMaster").AddComponent<CharacterMaster>();
            master.gameObject.AddComponent<Inventory>(); master.bodyPrefab = survivor.bodyPrefab;
            user = new GameObject("NetworkUser").AddComponent<NetworkUser>();
            master.gameObject.AddComponent<PlayerCharacterMasterController>().networkUser = user;
            user.master = master;
        });
        var camera = new GameObject("Camera").AddComponent<Camera>();
        var rig = camera.gameObject.AddComponent<CameraRigController>(); rig.sceneCam = camera;
        Engine.Frame();
        if (client)
        {
            // As a client, the server's user gets the local client's connection, and the master
            // and user are spawned to it. Then user becomes the client's copy, so localUser and
            // localPlayers refer to that copy.
            user.connectionToClient = LocalClient.Connect();
            NetworkManager.singleton = new GameObject("NetworkManager").AddComponent<NetworkManager>();
            NetworkManager.singleton.client = LocalClient.client;
            Engine.OnServer(() => { NetworkServer.Spawn(master.gameObject); NetworkServer.Spawn(user.gameObject); });
            user = LocalClient.Copy(user);
        }
        user.localUser = new LocalUser { currentNetworkUser = user, cameraRigController = rig };
        NetworkUser.localPlayers.Add(user);
        // The body spawns at the origin, on the ground's top face.
        Engine.OnServer(() => body = master.SpawnBody(Vector3.zero, Quaternion.identity));
        player = actor = client ? LocalClient.Copy(body) : body;
        rig.target = player.gameObject;
        Engine.Frame();
    }

    // An enemy or boss: a body with health and a hurt box, on the monster team.
    public static void Enemy(string name, Vector3 position, float health, bool boss) => Engine.OnServer(() =>
    {
        var enemy = new GameObject(name);
        enemy.transform.position = position;
        enemy.AddComponent<NetworkIdentity>();
        var body = enemy.AddComponent<CharacterBody>(); body.isBoss = boss;
        enemy.AddComponent<TeamComponent>().teamIndex = TeamIndex.Monster;
        // Full and current health are set equal, so the enemy starts unhurt. Step supplies 100 for
        // an enemy and 1000 for a boss when no health is given.
        var hp = enemy.AddComponent<HealthComponent>(); hp.fullHealth = hp.health = health;
        // The capsule runs from the enemy's position to two units above it.
        var capsule = enemy.AddComponent<CapsuleCollider>(); capsule.center = Vector3.up; capsule.radius = .5f; capsule.height = 2;
        // The hurt box is a child one unit up on the entityPrecise layer, with a 1 by 2 by 1 box.
        // It points at this enemy's HealthComponent.
        var hurt = new GameObject(name + " hurt box") { layer = LayerIndex.entityPrecise.intVal }.AddComponent<HurtBox>();
        hurt.transform.SetParent(enemy.transform, false); hurt.transform.localPosition = Vector3.up; hurt.healthComponent = hp;
        var collider = hurt.gameObject.AddComponent<BoxCollider>(); collider.size = new Vector3(1, 2, 1);
        NetworkServer.Spawn(enemy);
        placed[name] = enemy;
    });

    // The game's own robot on the player's side, to compare its weapons with MICRO's.
    public static CharacterBody Robot(string name, Vector3 position)
    {
        CharacterBody body = null;
        Engine.OnServer(() =>
        {
            var master = new GameObject(name + " master").AddComponent<CharacterMaster>();
            master.gameObject.AddComponent<Inventory>();
            // The "as" cast leaves bodyPrefab null if the found asset is not a GameObject.
            master.bodyPrefab = RoR2.GameAssets.Find("RoR2/Base/Toolbot/ToolbotBody.prefab") as GameObject;
            body = master.SpawnBody(position, Quaternion.identity);
            // The team is set to Player after spawning, which puts the robot on the player's side.
            body.gameObject.name = name; body.teamComponent.teamIndex = TeamIndex.Player;
            placed[name] = body.gameObject;
        });
        return body;
    }

    static void Interactable(string name, string label, Vector3 position, CostTypeIndex cost = CostTypeIndex.None) => Engine.OnServer(() =>
    {
        var thing = new GameObject(name); thing.transform.position = position;
        var purchase = thing.AddComponent<PurchaseInteraction>(); purchase.costType = cost;
        // Without a label no display token is set. With one, the token is EXAMPLE_ plus the
        // upper-cased name, so "chest" gives EXAMPLE_CHEST, and the label is stored as that
        // token's text.
        if (label != null) { purchase.displayNameToken = "EXAMPLE_" + name.ToUpperInvariant(); Language.strings[purchase.displayNameToken] = label; }
        placed[name] = thing;
    });

    /// <summary>
    /// An unknown slot throws ArgumentException, which Main reports.
    /// </summary>
    static GenericSkill Skill(string slot) => slot switch
    {
        "primary" => actor.skillLocator.primary, "secondary" => actor.skillLocator.secondary,
        "utility" => actor.skillLocator.utility, "special" => actor.skillLocator.special,
        _ => throw new ArgumentException("no skill slot " + slot),
    };

    /// <summary>
    /// Advances time in 0.02 s frames, rounding up to a whole frame. The 1e-4 margin stops float
    /// drift from adding an extra frame. Wait(0.1) runs 5 frames, Wait(0.03) runs 2, and Wait(0)
    /// runs none.
    /// </summary>
    public static void Wait(float seconds) { for (float t = 0; t < seconds - 1e-4f; t += .02f) Engine.Frame(.02f); }

    public static void Step(string[] w)
    {
        switch (w[0])
        {
            // The form is "enemy name x y z [health]". A sixth word, w[5], overrides the default
            // health.
            case "enemy": Enemy(w[1], At(w, 2), w.Length > 5 ? F(w[5]) : 100, false); break;
            case "boss": Enemy(w[1], At(w, 2), w.Length > 5 ? F(w[5]) : 1000, true); break;
            // The label is every word after the position, joined by spaces. "interactable chest 0
            // 0 5 Small Chest" gives the label "Small Chest".
            case "interactable": Interactable(w[1], w.Length > 5 ? string.Join(" ", w.Skip(5)) : null, At(w, 2)); break;
            case "trade": Interactable(w[1], w.Length > 5 ? string.Join(" ", w.Skip(5)) : null, At(w, 2), CostTypeIndex.Equipment); break;
            case "buy":
                // Success is judged by whether Buyers grew during the interaction. A refused
                // purchase leaves the count unchanged and prints "cannot buy".
                var purchase = placed[w[1]].GetComponent<PurchaseInteraction>(); int bought = purchase.Buyers.Count;
                purchase.OnInteractionBegin(actor.GetComponent<Interactor>());
                Console.WriteLine(purchase.Buyers.Count > bought ? "bought " + w[1] : "cannot buy " + w[1]); break;
            case "pickup":
                var pickup = new GameObject("pickup").AddComponent<GenericPickupController>();
                // w[1] is a number, read as an EquipmentIndex.
                pickup.pickup.pickupIndex = PickupCatalog.FindPickupIndex((EquipmentIndex)int.Parse(w[1]));
                pickup.OnInteractionBegin(actor.GetComponent<Interactor>()); break;
            // Holding interact and pressing equipment switches the active set in the game.
            case "set": actor.inventory.SetActiveEquipmentSet(byte.Parse(w[1])); break;
            case "equipment": Console.WriteLine(actor.GetComponent<EquipmentSlot>().Execute() ? "equipment used" : "equipment did nothing"); break;
            // "browse" selects variant 1 and any other word selects 0. This always sets the
            // player's special, not the actor's.
            case "variant": player.skillLocator.special.variantIndex = w[1] == "browse" ? 1 : 0; break;
            case "aim":
                // With one word, aim one unit above a placed object's position, which is an
                // enemy's hurt box centre. With three words, aim at that point. The direction runs
                // from the actor's aim origin and is normalised.
                var target = w.Length == 2 ? placed[w[1]].transform.position + Vector3.up : At(w, 1);
                actor.inputBank.aimDirection = (target - actor.inputBank.aimOrigin).normalized; break;
            case "robot": Robot(w[1], At(w, 2)); break;
            // The character select shows the survivor's display on a pad in the lobby.
            case "lobby":
                // The pad stands 300 units behind the stage's origin.
                var pad = new GameObject("lobby pad"); pad.transform.position = new Vector3(0, 0, -300);
                placed["display"] = UnityEngine.Object.Instantiate(survivor.displayPrefab, pad.transform); placed["display"].name = "MICRO display";
                Engine.Frame(); break;
            // Any name other than player must be a placed object that has a CharacterBody.
            case "as": actor = w[1] == "player" ? player : placed[w[1]].GetComponent<CharacterBody>(); break;
            // This case sits before the plain skill case, so "skill x release" only clears Held
            // and runs a frame without using the skill.
            case "skill" when w.Length > 2 && w[2] == "release": Skill(w[1]).Held = false; Engine.Frame(); break;
            case "skill":
                var skill = Skill(w[1]);
                // "hold" keeps the skill held after it is used; any other third word, or none,
                // presses it once.
                skill.Held = w.Length > 2 && w[2] == "hold";
                Console.WriteLine(skill.ExecuteIfReady() ? w[1] + " used" : w[1] + " not ready");
                Engine.Frame(); break;
            case "key":
                // A key step is a one-frame tap: press, a frame, then release. Use hold and
                // release for longer presses.
                Input.Press(Enum.Parse<KeyCode>(w[1]));
                // Escape opens the game's pause screen (here it is said and closed again at once).
                if (w[1] == "Escape" && RoR2.UI.PauseScreenController.InstantiatePauseScreen(false) is { } pause)
                { Console.WriteLine("the pause screen opens"); UnityEngine.Object.Destroy(pause); }
                Engine.Frame(); Input.Release(Enum.Parse<KeyCode>(w[1])); break;
            case "hold": Input.Press(Enum.Parse<KeyCode>(w[1])); break;
            case "release": Input.Release(Enum.Parse<KeyCode>(w[1])); break;
            case "click": GUI.Click(new Vector2(F(w[1]), F(w[2]))); Engine.Frame(); break;
            // Script y counts from the top of the screen and mousePosition counts from the bottom.
            // With a height of 1080, "point 10 20" gives y = 1060.
            case "point": Input.mousePosition = new Vector3(F(w[1]), Screen.height - F(w[2])); Engine.Frame(); break;
            case "wait": Wait(F(w[1])); break;
            // Another player's client asks the server to act for MICRO's body (message 29210, MicroRequest).
            case "intrude":
                // This is a second local connection, id 2, which is not the one the player's user
                // uses.
                var intruder = new NetworkClient(); intruder.ConnectLocal(2);
                var owned = player.GetComponent<MicroController>();
                // Sends the body's netId and current round with the action name matched ignoring
                // case, so "close" gives MicroAction.Close, which is -1.
                intruder.Send(29210, new MicroRequest { Body = owned.netId, Round = owned.Round, Action = (int)Enum.Parse<MicroAction>(w[1], true) });
                Engine.Frame(); break;
            case "print": Print(w[1], w.Length > 2 ? w[2] : null); break;
            default: throw new ArgumentException("unknown step " + w[0]);
        }
    }

    static void Print(string what, string name)
    {
        switch (what)
        {
            case "overlay": foreach (var line in GUI.Drawn) Console.WriteLine("  " + line); break;
            case "fills": foreach (var line in GUI.Filled) Console.WriteLine("  " + line); break;
            case "phase":
                var controller = player.GetComponent<MicroController>();
                // Shows the game kind only while a game exists, and adds "scrolling" when the
                // controller reports it.
                Console.WriteLine("  phase " + controller.Phase + (controller.Game != null ? ", game " + controller.Game.Kind : "") + (controller.Scrolling ? ", scrolling" : "")); break;
            case "bodies":
                // Bodies are looked up on the server side, so the server's objects are listed with
                // their health, position and buffs.
                var bodies = new CharacterBody[0]; Engine.OnServer(() => bodies = UnityEngine.Object.FindObjectsOfType<CharacterBody>());
                foreach (var body in bodies)
                    Console.WriteLine($"  {body.name}: health {body.healthComponent.health:0.##}/{body.healthComponent.fullHealth:0.##} at {body.transform.position}{string.Concat(body.Buffs.Select(b => ", buff " + b.name))}"); break;
            case "items":
                var inventory = actor.inventory;
                foreach (var (item, count) in inventory.Items) Console.WriteLine($"  item {ItemCatalog.GetItemDef(item).name} x{count}");
                // Shows equipment slot 0 of every set and marks the active one. The portable
                // computer is shown by name and other equipment by its enum value.
                for (uint set = 0; set < inventory.equipmentSetCount; set++)
                {
                    var equipment = inventory.GetEquipment(0, set).equipmentIndex;
                    Console.WriteLine($"  equipment set {set}{(inventory.GetActiveEquipmentSetInSlot(0) == set ? " (active)" : "")}: {(equipment == EthranetExplorer.Ethranet.PortableComputerIndex ? "Portable Computer" : equipment)}");
                }
                break;
            case "children":
                var root = name == null || name == "player" ? player.gameObject : placed[name];
                Console.WriteLine($"  {root.name} at {root.transform.position}");
                foreach (var t in root.GetComponentsInChildren<Transform>(true))
                    Console.WriteLine("  " + t.name + (t.gameObject.activeSelf ? "" : " (hidden)") + ": " + string.Join(", ", t.GetComponents<Component>().Skip(1).Select(c =>
                        c.GetType().Name + (c is Renderer r ? "[" + string.Join(" ", r.sharedMaterials.Select(m => m ? m.name : "none")) + "]" : ""))));
                break;
            case "camera":
                // The rig is reached through the player's master, its network user and that user's
                // local user.
                var rig = player.master.GetComponent<PlayerCharacterMasterController>().networkUser.localUser.cameraRigController;
                Console.WriteLine($"  camera at {rig.currentCameraState.position}{(rig.hasOverride ? ", previewing" : "")}"); break;
            case "shots":
                // Shots with an empty tracer are printed as "no tracer".
                foreach (var (owner, tracer, damage) in BulletAttack.Fired.Skip(shotsShown)) Console.WriteLine($"  {owner} fired {(tracer == "" ? "no tracer" : tracer)} for {damage:0.##}");
                shotsShown = BulletAttack.Fired.Count; break;
            case "sounds":
                foreach (var clip in AudioSource.Played.Skip(soundsShown)) Console.WriteLine("  played " + clip);
                soundsShown = AudioSource.Played.Count; break;
            case "log":
                foreach (var line in ManualLogSource.All.Skip(logShown)) Console.WriteLine("  " + line);
                logShown = ManualLogSource.All.Count; break;
            default: throw new ArgumentException("nothing to print called " + what);
        }
    }
}
