/*
 * Drives the player's special in its browse variant, which opens a name-ordered list of placed
 * interactables four to a page. The tests page through it with clicks and MicroController.Accept,
 * and picking an entry places the player beside that object. The player, its controller and placed
 * objects persist between tests, so each test closes the list or lands, then restores the attack
 * variant.
 */
using System.Linq;
using EthranetExplorer;
using RoR2;
using UnityEngine;
using Xunit;

namespace Micro.Tests;

public class BrowseTests
{
    static CharacterBody player => Program.player;
    static MicroController controller => player.GetComponent<MicroController>();
    static CameraRigController rig => player.master.GetComponent<PlayerCharacterMasterController>().networkUser.localUser.cameraRigController;

    // Opens the stage list, once the special's charge and any earlier cooldown have come back.
    static void Open()
    {
        World.Ensure();
        World.Do("as player");
        World.Frames(30);
        World.Do("variant browse");
        World.Do("skill special");
        Assert.Equal(MicroPhase.Stage, controller.Phase);
    }

    static void Close()
    {
        // A click at (480, 484) closes the list without picking anything.
        World.Do("click 480 484");
        World.Frames(.1f);
        World.Do("variant attack");
    }

    [Fact]
    public void BrowsePagesThroughTheStageInNameOrderAndLandsBesideThePickedObject()
    {
        World.Ensure();
        // This places Browse 1 to 9 at x = i * 12 - 60 and z = 80 - i * 7, which puts Browse 9 at
        // (48, 0, 17).
        for (int i = 1; i <= 9; i++) World.Do($"interactable browse{i} {i * 12 - 60} 0 {80 - i * 7} Browse {i}");
        Open();
        Assert.True(Ethranet.HasUtilityProtection(player));
        Assert.Equal(new[] { "Browse 1", "Browse 2", "Browse 3", "Browse 4" }, controller.Labels);
        Assert.True(controller.Pages >= 3);
        // Hovering a row overrides the camera before anything is picked.
        World.Do("point 300 375");
        World.Frames(.1f);
        Assert.True(rig.hasOverride);
        World.Do("click 700 484");
        World.Do("click 700 484");
        // Two clicks at (700, 484) reach zero-based page 2, where Browse 9 sits in the row clicked
        // next.
        Assert.Equal(2, controller.Page);
        Assert.Contains("label Browse 9 at (140, 351, 335, 48)", GUI.Drawn);
        World.Do("click 310 375");
        World.Frames(.1f);
        var target = Program.placed["browse9"].transform.position;
        var landed = player.transform.position;
        // Only horizontal distance is checked: 2.4 to 4.6 units from the object, landing at height
        // 0.15.
        Assert.InRange(Vector3.Distance(new Vector3(landed.x, 0, landed.z), new Vector3(target.x, 0, target.z)), 2.4f, 4.6f);
        Assert.Equal(.15f, landed.y, 3);
        Assert.Equal(MicroPhase.None, controller.Phase);
        Assert.False(Ethranet.HasUtilityProtection(player));
        Assert.False(rig.hasOverride);
        // A completed jump starts a cooldown of about 15 seconds on the special.
        Assert.InRange(controller.StageCooldown, 14.8f, 15f);
        Assert.False(player.skillLocator.special.IsReady());
        // Clients hear of the cooldown once more, when it runs out.
        controller.ClearAllDirtyBits();
        World.Frames(14.8f);
        Assert.Equal(0u, controller.syncVarDirtyBits);
        World.Frames(.2f);
        Assert.NotEqual(0u, controller.syncVarDirtyBits);
        Assert.True(player.skillLocator.special.IsReady());
        World.Do("variant attack");
    }

    [Fact]
    public void PagingStopsAtTheEndsAndStaleRoundsChangeNothing()
    {
        Assert.Equal(3, MicroRules.StagePages(9));
        Assert.Equal(1, MicroRules.StagePages(0));
        // Nine labels split into pages of 4, 4 and 1, so page 2 holds one label and page 3 none.
        // Zero labels still make one page.
        Assert.Equal(1, MicroRules.StagePageLength(9, 2));
        Assert.Equal(0, MicroRules.StagePageLength(9, 3));
        for (int i = 1; i <= 5; i++) World.Do($"interactable paging{i} {i * 10} 0 -60");
        Open();
        controller.Accept(controller.Round, (int)MicroAction.PreviousPage);
        Assert.Equal(0, controller.Page);
        // A request carrying an older round changes nothing.
        controller.Accept(controller.Round - 1, (int)MicroAction.NextPage);
        Assert.Equal(0, controller.Page);
        // Asking for one page more than exist still stops on the last page.
        for (int i = 0; i < controller.Pages + 1; i++) controller.Accept(controller.Round, (int)MicroAction.NextPage);
        Assert.Equal(controller.Pages - 1, controller.Page);
        // This rebuilds a total as if every earlier page were full: 3 pages with 2 labels on the
        // last give 10, and StagePageLength(10, 2) must be 2.
        Assert.Equal(MicroRules.StagePageLength(controller.Labels.Length + (controller.Pages - 1) * 4, controller.Pages - 1), controller.Labels.Length);
        Close();
    }

    [Fact]
    public void NoLandingOverAPitAVanishedObjectRebuildsTheListAndCloseRestoresTheStart()
    {
        World.Do("interactable aaa-pit 500 0 500 AAA Pit");
        World.Do("interactable aab-gone 40 0 40 AAB Gone");
        Open();
        var start = player.transform.position;
        Assert.Equal(new[] { "AAA Pit", "AAB Gone" }, controller.Labels.Take(2));
        // The first row is AAA Pit. With no landing found, the list stays open with a status and
        // the player stays put.
        World.Do("click 310 375");
        Assert.Equal(MicroPhase.Stage, controller.Phase);
        Assert.Equal("NO SAFE LANDING POINT NEAR THIS OBJECT", controller.Status);
        Assert.Equal(start, player.transform.position);

        Program.placed["aab-gone"].SetActive(false);
        // Picking an object that has been deactivated rebuilds the list without it and clears the
        // status.
        World.Do("click 650 375");
        Assert.Equal(MicroPhase.Stage, controller.Phase);
        Assert.DoesNotContain("AAB Gone", controller.Labels);
        Assert.Equal("", controller.Status);

        player.transform.position = start + new Vector3(7, 0, 7);
        // Closing without a jump returns the player to where the list opened and leaves no
        // cooldown.
        Close();
        Assert.Equal(start, player.transform.position);
        Assert.False(Ethranet.HasUtilityProtection(player));
        Assert.Equal(0, controller.StageCooldown);
        // Deactivating the pit keeps it out of later lists, as happened to AAB Gone above.
        Program.placed["aaa-pit"].SetActive(false);
    }
}
