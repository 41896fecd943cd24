/*
 * Checks the Desktop Coupler setup. The player starts with one coupler, two equipment sets and the
 * portable computer in set 1, and that slot refuses other writes, while inventories without the
 * item accept any write. While set 1 is active, pickups move to set 0 and equipment trades can't
 * be afforded, and the equipment does nothing while the browse list is open.
 */
using EthranetExplorer;
using RoR2;
using UnityEngine;
using Xunit;

namespace Micro.Tests;

public class CouplerTests
{
    static Inventory inventory => Program.player.inventory;
    /// <summary>
    /// Builds a one-charge state for a plain index; 5 and 7 are compared back exactly as they went
    /// in.
    /// </summary>
    static EquipmentState Equipment(int index) => new EquipmentState((EquipmentIndex)index, Run.FixedTimeStamp.now, 1, false);

    [Fact]
    public void MicroStartsWithOneCouplerTwoEquipmentSetsAndTheComputerInTheSecond()
    {
        World.Ensure();
        World.Frames(.5f);
        Assert.Equal(1, inventory.GetItemCountPermanent(MicroEquipment.Starter.itemIndex));
        Assert.Equal(2, inventory.equipmentSetCount);
        Assert.Equal(Ethranet.PortableComputerIndex, inventory.GetEquipment(0, 1).equipmentIndex);
        Assert.Equal("Desktop Coupler", Language.GetString(MicroEquipment.Starter.nameToken));
        Assert.NotEmpty(Language.GetString(MicroEquipment.Starter.descriptionToken));
    }

    [Fact]
    public void OnlyTheComputerMayStandInMicrosSecondSetWhileOtherInventoriesTakeAnyWrite()
    {
        World.Ensure();
        // The write to set 1 is dropped, and the computer stays in place.
        inventory.SetEquipment(Equipment(7), 0, 1);
        Assert.Equal(Ethranet.PortableComputerIndex, inventory.GetEquipment(0, 1).equipmentIndex);
        inventory.SetEquipment(Equipment(7), 0, 0);
        Assert.Equal((EquipmentIndex)7, inventory.GetEquipment(0, 0).equipmentIndex);
        // Clears set 0 so later tests start with it empty.
        inventory.SetEquipment(EquipmentState.empty, 0, 0);

        // A robot without the item keeps one set and accepts a write to set 0.
        var robot = Program.Robot("coupler-robot", new Vector3(-3, 0, 0));
        World.Frames(.5f);
        Assert.Equal(0, robot.inventory.GetItemCountPermanent(MicroEquipment.Starter.itemIndex));
        Assert.Equal(1, robot.inventory.equipmentSetCount);
        robot.inventory.SetEquipment(Equipment(7), 0, 0);
        Assert.Equal((EquipmentIndex)7, robot.inventory.GetEquipment(0, 0).equipmentIndex);
    }

    [Fact]
    public void OnTheSecondSetPickupsSwitchToTheFirstAndEquipmentPurchasesAreRefused()
    {
        World.Ensure();
        World.Do("as player");
        World.Do("set 1");
        World.Do("pickup 5");
        // The pickup switches the active set to 0 and lands there, leaving the computer in set 1.
        Assert.Equal(0u, inventory.GetActiveEquipmentSetInSlot(0));
        Assert.Equal((EquipmentIndex)5, inventory.GetEquipment(0, 0).equipmentIndex);
        Assert.Equal(Ethranet.PortableComputerIndex, inventory.GetEquipment(0, 1).equipmentIndex);

        World.Do("trade coupler-trade 0 0 -5");
        var trade = Program.placed["coupler-trade"].GetComponent<PurchaseInteraction>();
        var interactor = Program.player.GetComponent<Interactor>();
        World.Do("set 1");
        // On set 1 the trade can't be afforded. On set 0 buying it takes the set 0 equipment,
        // leaving None.
        Assert.False(trade.CanBeAffordedByInteractor(interactor));
        World.Do("set 0");
        World.Do("buy coupler-trade");
        Assert.Equal(new[] { interactor }, trade.Buyers);
        Assert.Equal(EquipmentIndex.None, inventory.GetEquipment(0, 0).equipmentIndex);
    }

    [Fact]
    public void EquipmentDoesNothingWhileBrowsing()
    {
        World.Ensure();
        World.Do("as player");
        World.Frames(30);
        var slot = Program.player.GetComponent<EquipmentSlot>();
        World.Do("set 1");
        // Execute succeeds on set 1 before browsing and fails during it, so Used holds a single
        // use.
        Assert.True(slot.Execute());
        World.Do("variant browse");
        World.Do("skill special");
        Assert.True(Program.player.GetComponent<MicroController>().Browsing);
        Assert.False(slot.Execute());
        Assert.Single(slot.Used);
        // Closes the list through the network request before the variant and set 0 are restored.
        MicroNetwork.Send(Program.player.GetComponent<MicroController>(), (int)MicroAction.Close);
        World.Do("variant attack");
        World.Do("set 0");
    }
}
