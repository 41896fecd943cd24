/*
 * Checks the player's model, which is built from the Toolbot body. Owner finds the bone that owns
 * a vertex, and the first two tests use it to compare triangles across the stock mesh, the limbs
 * mesh and the mirrored secondary mesh. The later tests check which animator parameters reach the
 * secondary's animator, and the drop curve of the lobby display.
 */
using System.Linq;
using RoR2;
using UnityEngine;
using Xunit;

namespace Micro.Tests;

public class ModelTests
{
    static Transform model => Program.player.modelLocator.modelTransform;
    /// <summary>
    /// Inactive children are searched too, so hidden weapon parts are found; First throws if the
    /// name is missing.
    /// </summary>
    static Transform Child(Transform root, string name) => root.GetComponentsInChildren<Transform>(true).First(t => t.name == name);

    // The bone that owns a vertex: the one of its four weights that weighs most.
    static string Owner(SkinnedMeshRenderer renderer, int vertex)
    {
        var w = renderer.sharedMesh.boneWeights[vertex];
        // The strict > keeps the earlier weight on a tie, so slot 0 wins an even split.
        var (index, weight) = new[] { (w.boneIndex0, w.weight0), (w.boneIndex1, w.weight1), (w.boneIndex2, w.weight2), (w.boneIndex3, w.weight3) }.Aggregate((a, b) => b.Item2 > a.Item2 ? b : a);
        return renderer.bones[index].name;
    }

    [Fact]
    public void TheBodysModelIsAGhostWithAComputerTorsoAMirroredRightArmAndOneSkin()
    {
        World.Ensure();
        var torso = Child(model, "MICRO computer torso");
        Assert.Equal("chest", torso.parent.name);
        Assert.NotNull(torso.GetComponent<MeshRenderer>());
        var robot = ((GameObject)GameAssets.Find("RoR2/Base/Toolbot/ToolbotBody.prefab")).GetComponent<ModelLocator>().modelTransform;
        var stock = Child(robot, "ToolbotMesh").GetComponent<SkinnedMeshRenderer>();
        // The stock mesh does own head triangles, so their absence from MICRO's limbs mesh comes
        // from the build and not from the source.
        Assert.Contains("head", stock.sharedMesh.GetTriangles(0).Select(v => Owner(stock, v)));
        var limbs = Child(model, "ToolbotMesh").GetComponent<SkinnedMeshRenderer>();
        var owners = limbs.sharedMesh.GetTriangles(0).Select(v => Owner(limbs, v)).Distinct().ToArray();
        Assert.Contains("upper_arm.l", owners);
        Assert.Contains("thigh.r", owners);
        // No torso or right-arm bone owns a triangle here, while the left arm and the right thigh
        // still do.
        Assert.DoesNotContain(owners, o => o is "head" or "chest" or "stomach" or "upper_arm.r" or "lower_arm.r" or "hand.r");
        Assert.All(model.GetComponentsInChildren<SkinnedMeshRenderer>(true), r => Assert.All(r.sharedMaterials, m => Assert.Equal("MICRO Green Ghost", m.name)));
        Assert.Equal("MICROComputerSkin", Assert.Single(model.GetComponent<ModelSkinController>().skins).name);

        var nailgun = Child(model, "MICRO secondary nailgun").gameObject;
        var spear = Child(model, "MICRO secondary speargun").gameObject;
        // Variant 0 shows the speargun and variant 1 the nailgun; the test sets variant 0 back
        // afterwards.
        Assert.True(spear.activeSelf && !nailgun.activeSelf);
        Program.player.skillLocator.secondary.variantIndex = 1;
        World.Frames(.02f);
        Assert.True(nailgun.activeSelf && !spear.activeSelf);
        Program.player.skillLocator.secondary.variantIndex = 0;
        World.Frames(.02f);
    }

    [Fact]
    public void MirroredArmHoldsOnlyLeftArmTrianglesWithXNegated()
    {
        World.Ensure();
        var limbs = Child(model, "ToolbotMesh").GetComponent<SkinnedMeshRenderer>();
        var mirrored = Child(model, "MICRO secondary nailgun").GetComponent<SkinnedMeshRenderer>();
        var corners = mirrored.sharedMesh.GetTriangles(0);
        Assert.NotEmpty(corners);
        // The mirrored mesh shares vertex indices with the limbs mesh, so each corner's owner
        // comes from the limbs' weights.
        Assert.All(corners, v => Assert.Matches("^(upper_arm\\.l|lower_arm\\.l|toolbase|nailgun.*)$", Owner(limbs, v)));
        Assert.All(corners.Distinct(), v => Assert.Equal(-limbs.sharedMesh.vertices[v].x, mirrored.sharedMesh.vertices[v].x));
        // For every bone that owns a corner in the limbs mesh, the mirrored renderer holds a bone
        // named MICRO mirrored at the same index.
        Assert.All(mirrored.bones.Where((b, i) => corners.Any(v => Owner(limbs, v) == limbs.bones[i].name)), b => Assert.StartsWith("MICRO mirrored", b.name));
    }

    [Fact]
    public void SecondaryAnimatorCopiesAllButStanceAndFiringAndTakesTheSecondarysStance()
    {
        World.Ensure();
        var source = model.GetComponent<Animator>();
        var driver = model.GetComponent<MicroModel>().SecondaryAnimator;
        Assert.NotSame(source, driver);
        // Of the three parameters set on the source, only aimPitchCycle should reach the driver
        // after a frame.
        source.SetFloat("aimPitchCycle", .3f);
        source.SetBool("isFiringNailgun", true);
        source.SetInteger("weaponStance", 7);
        World.Frames(.02f);
        Assert.Equal(.3f, driver.GetFloat(Animator.StringToHash("aimPitchCycle")));
        Assert.False(driver.GetBool(Animator.StringToHash("isFiringNailgun")));
        var secondary = (RoR2.Skills.ToolbotWeaponSkillDef)Program.player.skillLocator.secondary.skillDef;
        // weaponStance follows the secondary skill's animatorWeaponIndex, not the 7 set on the
        // source.
        Assert.Equal(secondary.animatorWeaponIndex, driver.GetInteger("weaponStance"));
        Assert.True(MicroRules.CopyAnimationParameter("walkSpeed"));
        Assert.False(MicroRules.CopyAnimationParameter("FireRate"));
        Assert.True(MicroRules.SecondaryAnimationMachine("MICROSecondaryWeapon"));
        Assert.False(MicroRules.SecondaryAnimationMachine("Weapon"));
    }

    [Fact]
    public void LobbyDisplayDropsFromFourUnitsToRestAndDropsAgainWhenShownAgain()
    {
        World.Ensure();
        // The drop starts 4 units above rest, reaches rest at two thirds of its run, and ends
        // slightly below it.
        Assert.Equal(4f, MicroRules.LobbyDropHeight(0));
        Assert.InRange(MicroRules.LobbyDropHeight(2 / 3f), -.01f, .01f);
        Assert.True(MicroRules.LobbyDropHeight(1) < 0);
        World.Do("lobby");
        var display = Program.placed["display"];
        Assert.NotNull(display.GetComponent<MicroModel>());
        Assert.InRange(display.transform.localPosition.y, 3.9f, 4f);
        World.Frames(.3f);
        // After 0.3 seconds the display sits between 2.9 and 3.3, and after 0.8 seconds it is
        // exactly at rest.
        Assert.InRange(display.transform.localPosition.y, 2.9f, 3.3f);
        World.Frames(.5f);
        Assert.Equal(Vector3.zero, display.transform.localPosition);
        display.SetActive(false);
        // Deactivating and reactivating the display restarts the drop from the top.
        display.SetActive(true);
        World.Frames(.02f);
        Assert.InRange(display.transform.localPosition.y, 3.9f, 4f);
    }
}
