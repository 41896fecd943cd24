/*
 * Loads the plugin through World.Ensure and checks the content pack it registers: one body prefab
 * carrying a MicroController, the MICRO survivor that uses that prefab, each slot's skill variants
 * in order, the Desktop Coupler item and its name, and the ready line in the log. The assembly
 * attribute turns off parallel runs for every test class here, because they share one static world
 * and player.
 */
using System.Linq;
using BepInEx.Logging;
using Micro;
using RoR2;
using RoR2.ContentManagement;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace Micro.Tests;

public class LoadTests
{
    [Fact]
    public void PluginLoadsMicroContentAndInstallsOnLoad()
    {
        World.Ensure();

        // Single also fails if the identifier is registered twice.
        var pack = ContentManager.allLoadedContentPacks.Single(p => p.identifier == "local.micro.survivor");
        var body = pack.bodyPrefabs.Single();
        Assert.Equal("MICROBody", body.name);
        Assert.NotNull(body.GetComponent<MicroController>());
        var survivor = pack.survivorDefs.Single();
        Assert.Equal("MICRO", survivor.cachedName);
        Assert.Same(body, survivor.bodyPrefab);
        var locator = body.GetComponent<SkillLocator>();
        Assert.Equal(new[] { "MICROAutoClickgun", "MICROToolbarPuncher" }, locator.primary.skillFamily.variants.Select(v => v.skillDef.skillName));
        Assert.Equal(new[] { "MICROSecondaryToolbarPuncher", "MICROSecondaryAutoClickgun" }, locator.secondary.skillFamily.variants.Select(v => v.skillDef.skillName));
        // Both secondary variants run on the MICROSecondaryWeapon state machine rather than the
        // primary's.
        Assert.All(locator.secondary.skillFamily.variants, v => Assert.Equal("MICROSecondaryWeapon", v.skillDef.activationStateMachineName));
        Assert.Equal(new[] { "MICROScroll" }, locator.utility.skillFamily.variants.Select(v => v.skillDef.skillName));
        Assert.Equal(new[] { "MICROMicrogameAttack", "MICROBrowse" }, locator.special.skillFamily.variants.Select(v => v.skillDef.skillName));
        Assert.Equal(new[] { "MICRODesktopCoupler" }, pack.itemDefs.Select(i => i.name));
        Assert.Equal("Desktop Coupler", Language.GetString("MICRO_DESKTOP_COUPLER_NAME"));
        Assert.Contains(ManualLogSource.All, line => line.Contains("MICRO ready; native MUL-T body"));
    }
}
